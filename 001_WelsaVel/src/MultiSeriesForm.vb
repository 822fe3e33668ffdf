''' <summary>
''' Lists the series records (rows of supportall with sgcode 'SERIES') in a grid so that a calling
''' form can pick one or several. It also lets the user add, edit or delete series through an inline
''' entry panel. The public mode fields must be set before Load, because Load runs Align for
''' colours, position and layout and then Load_Series to query and bind the rows. From there the
''' grid's key handlers drive everything: Enter hands the choice to the caller named by the mode,
''' either directly or through selectSeries, and Escape restores that caller. F2 and F3 open the
''' panel, whose Enter chain ends in AddSeries or updateSeries, and Delete runs DeleteSeries; each
''' write is followed by Load_Series. Typed characters build a prefix search in lblSearch, and in
''' multiselect mode +, -, space, * and / tick or untick rows.
''' </summary>
Public Class MultiSeriesForm
    ''' <summary>
    ''' Fields set by the caller before the form loads. meLoadAs picks layout, filtering and the
    ''' Enter/Escape branch. meLoadFrom picks the destination inside selectSeries and the Escape
    ''' branch in multiselect mode. meCallTo is re-enabled when the form closes. meFocusTo is
    ''' late-bound and receives focus afterwards. mySeriesFor filters rows on gcode and is written
    ''' into gcode on add and edit.
    ''' </summary>
    Public meLoadAs As String, meCallTo As Form, meFocusTo As Object, meLoadFrom As String, mySeriesFor As String
    Dim MyledgerName, MyLedgerId, MyLedgerOrdno As String
    ''' <summary>
    ''' Colours copied from the shared colour values in Align; the grid formatting, the alternating
    ''' row shade and the search highlighting all read these copies.
    ''' </summary>
    Dim colorMybaseBack, colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, ColorMybaseSelectedForeDGV As Color

    ''' <summary>
    ''' meAs holds "add" or "edit" from F2 or F3 and decides which write runs on the last panel
    ''' field. mySeriesCode is the code of the row being edited or deleted, or the code just
    ''' generated by AddSeries. myFormatNames is the comma list built by GetFormatName.
    ''' </summary>
    Dim myReal, meAs, mySeriesCode, myFormatNames As String

    ''' <summary>
    ''' The form becomes a child of MainMdi as it is constructed, so it always opens inside the main
    ''' MDI window, and mainform is shown alongside it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Align must run first: it sets the form's BackColor, and Load_Series passes that BackColor to
    ''' the grid formatting.
    ''' </summary>
    Private Sub MultiSeriesForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Align()
        Load_Series()
    End Sub
    Sub Align()
        Try

            ' The number of MDI children already open picks one of seven colour slots: 0 gives
            ' Window1 and 6 gives Window7. With seven or more, no slot is loaded and the shared
            ' colour values keep whatever they last held.
            Dim openFormCount = Application.OpenForms.Cast(Of Form).Count(Function(openForm) openForm.IsMdiChild)
            If openFormCount = 0 Then
                Call Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window1)
            ElseIf openFormCount = 1 Then
                Call Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window2)
            ElseIf openFormCount = 2 Then
                Call Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window3)
            ElseIf openFormCount = 3 Then
                Call Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window4)
            ElseIf openFormCount = 4 Then
                Call Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window5)
            ElseIf openFormCount = 5 Then
                Call Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window6)
            ElseIf openFormCount = 6 Then
                Call Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window7)
            End If
            ' These globals are captured after the slot has been loaded, so this form keeps its
            ' own colours even if another window later reloads the shared values.
            colorMybaseBack = ColorFormBack
            colorMybaseFore = ColorTextFore
            colorMybaseSelectedBack = ColorSelectedBack
            colorMybaseSelectedFore = ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

            ' The fixed size is used by every position below, for example the default Left and the
            ' width of the grid.
            Me.Width = 380
            Me.Height = 400

            ' In the transaction and optical modes the picker drops 20 pixels below the
            ' entry-number textbox, using that textbox's Left and Top exactly as they are.
            ' Otherwise it sits near the right edge: with mainwidth 1366, Left = 1366 - 380 - 65 =
            ' 921.
            If meLoadAs = "transaction" Then
                Me.Left = newTranForm(TFindex).txtBillNo.Left
                Me.Top = newTranForm(TFindex).txtBillNo.Top + 20
            ElseIf meLoadAs = OpticalDetailForm.Name Then
                Me.Left = OpticalDetailForm.txtEntryNo.Left
                Me.Top = OpticalDetailForm.txtEntryNo.Top + 20
            Else
                Me.Left = mainwidth - Me.Width - 15 - 50
                Me.Top = 40
            End If

            Me.BackColor = colorMybaseBack

            ' The title label starts 2 pixels left of the form and is 20 pixels wider than it, so
            ' it spans both edges with no visible border.
            lblTitle.Left = -2
            lblTitle.Width = Me.Width + 20
            lblTitle.Top = -1

            ' panelMain starts one pixel above the bottom of the title and fills the remaining
            ' height.
            panelMain.Left = 0
            panelMain.Top = lblTitle.Height - 1
            panelMain.Width = Me.Width
            panelMain.Height = Me.Height - panelMain.Top

            ' The grid keeps a 20-pixel margin on each side, so it is 340 wide on the 380-wide
            ' form.
            DGV.Left = 20
            DGV.Top = 20
            DGV.Width = Me.Width - 40
            DGV.Height = 280

            ' The add/edit panel and its shadow stay hidden until F2 or F3. The shadow is offset
            ' 10 pixels right and down from the panel.
            panelCreateSeries.Visible = False

            panelShadow.Left = panelCreateSeries.Left + 10
            panelShadow.Top = panelCreateSeries.Top + 10
            panelShadow.Visible = False

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the database. It is called on Load and again after every add, edit or
    ''' delete. Any failure, including a missing parnam or sname column, is caught and shown in a
    ''' message box.
    ''' </summary>
    Public Sub Load_Series()
        Try

            Dim stQry As String
            Dim queryValues As New List(Of String)
            ' Rows are restricted to series records; further filters are appended below and the
            ' sort is added last.
            stQry = "select * from supportall where sgcode='SERIES'"

            ' The per-user series restriction applies only when series are requested for "SB" and
            ' the user's value is neither "00" nor empty. In multiselect mode it is also skipped
            ' when ShowAllSeries is "Y"; in every other mode it always applies.
            If mySeriesFor = "SB" And UserPower.UserWiseSeries <> "00" And UserPower.UserWiseSeries <> "" And (meLoadAs = "multiselect" And UserPower.ShowAllSeries <> "Y" Or meLoadAs <> "multiselect") Then
                ' A one-character user value is a prefix filter: "S" keeps every series whose name
                ' starts with S. A longer value must match the name exactly. The server dialect
                ' uses substring and the local database uses mid.
                If UserPower.UserWiseSeries.Length = 1 Then
                    If DataFrom = "server" Then
                        stQry += " and substring(parnam,1,1)=? "
                    Else
                        stQry += " and mid(parnam,1,1)=? "
                    End If
                Else
                    stQry += " and parnam=? "
                End If
                ' queryValues is filled in the same order as the ? placeholders are appended,
                ' because OleDb binds parameters by position.
                queryValues.Add(UserPower.UserWiseSeries)

            End If

            ' With a non-empty mySeriesFor, a row is kept if its gcode equals that value or if
            ' gcode is null or empty. Series without a gcode therefore appear for every caller.
            If mySeriesFor IsNot Nothing Then
                If mySeriesFor.Length > 0 Then
                    stQry += " and (Gcode=? or gcode is null OR gcode='') "
                    queryValues.Add(mySeriesFor)
                End If
            End If
            stQry += " order by parnam"

            ' The connection is opened only for the Fill and is closed straight after it.
            Dim conn As New OleDb.OleDbConnection
            conn.ConnectionString = connectionString
            conn.Open()

            Dim da As OleDb.OleDbDataAdapter
            da = New OleDb.OleDbDataAdapter(stQry, conn)
            ' All parameters use the same "?" name; only the order of addition matters.
            For Each queryValue As String In queryValues
                da.SelectCommand.Parameters.AddWithValue("?", queryValue)
            Next

            Dim ds As New DataSet
            da.Fill(ds, "ser")

            conn.Close()

            ' BackColor is the form colour already set by Align. The last argument is passed
            ' through to FormatDataGridView as given.
            Call FormatDataGridView(DGV, StyleGrid.Bold, BackColor, "Courier New", colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 5)

            ' The alternating shade is the base back colour darkened by 10 on each channel. For
            ' example, (200,220,240) becomes (190,210,230). RGB builds an OLE colour value, which
            ' FromOle converts back to a Color.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

            ' When the query returns no rows, the DataSource is not replaced and no current cell
            ' or focus is set.
            If ds.Tables("ser").Rows.Count > 0 Then
                DGV.DataSource = ds.Tables("ser")

                ' Every bound column is hidden first, so only the columns made visible below
                ' appear. The hidden ones, such as code, tname, type, onBases, form and misc1,
                ' still hold values that the key handlers read.
                For myI As Integer = 0 To DGV.ColumnCount - 1
                    DGV.Columns(myI).Visible = False
                Next myI


                DGV.RowTemplate.Height = 25

                ' In multiselect mode an unbound checkbox column named check is added after
                ' binding. Its values live only in the grid and are read by selectSeries.
                If meLoadAs = "multiselect" Then
                    Dim col As System.Windows.Forms.DataGridViewColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
                    col.Name = "check"
                    DGV.Columns.Add(col)

                    DGV.Columns("check").Visible = True
                    DGV.Columns("check").DisplayIndex = 0
                    DGV.Columns("check").Width = 50

                    ' The multiselect layout narrows sname to 150 so that the 50-wide check
                    ' column, parnam and sname fit beside each other.
                    DGV.Columns("parnam").Width = 140
                    DGV.Columns("sname").Width = 150
                Else
                    DGV.Columns("parnam").Width = 140
                    DGV.Columns("sname").Width = 200
                End If

                ' DisplayIndex orders the visible columns as check (multiselect only), parnam,
                ' sname, whatever the query's column order.
                DGV.Columns("parnam").Visible = True
                DGV.Columns("parnam").DisplayIndex = 1
                DGV.Columns("parnam").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DGV.Columns("sname").Visible = True
                DGV.Columns("sname").DisplayIndex = 2
                DGV.Columns("sname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' For these four callers the first row of the name-sorted list is removed from the
                ' grid. This happens only when more than one row exists, so Rows(0) below still
                ' exists.
                If (meLoadAs = "transaction" Or meLoadAs = OpticalDetailForm.Name Or meLoadAs = CancledBillReportsForm.Name Or meLoadAs = OperatorLogBookForm.Name) And DGV.Rows.Count > 1 Then DGV.Rows.RemoveAt(0)

                ' The first remaining row becomes current, so Enter without any search picks the
                ' alphabetically first series.
                DGV.CurrentCell = DGV.Rows(0).Cells("parnam")
                DGV.Focus()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Central key handler. Enter returns the current or ticked series to the caller chosen by
    ''' meLoadAs. Escape undoes the caller's state. F2 and F3 open the entry panel outside
    ''' multiselect mode, and Delete removes the current series after confirmation.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown

        ' JetLoad_KeyDown receives every key first, before any of the branches below.
        JetLoad_KeyDown(e.KeyCode, DGV, Me)

        If e.KeyCode = Keys.Enter Then
            ' The report callers and multiselect mode all go through selectSeries, which builds
            ' the name list and chooses its destination from meLoadFrom, not from meLoadAs. A
            ' caller listed here must therefore also set meLoadFrom to one of the names
            ' selectSeries checks.
            If meLoadAs = "multiselect" Or meLoadAs = "DailyMrReportForm" Or meLoadAs = "DailyPartyReportForm" Or meLoadAs = "DailyGroupReportForm" Or
                meLoadAs = "DailySupplierReportForm" Or meLoadAs = "DailyDayMonthBillWiseReportForm" Or meLoadAs = "DailyDiscountStatementForm" Or meLoadAs = "SalePurchaseRegisterPrintForm" Or
                meLoadAs = "NarcoticsReportForm" Or meLoadAs = "CancledBillReportsForm" Or meLoadAs = "DoctorReportForm" Or meLoadAs = DataImportExportForm.Name Or meLoadAs = PetrolPumpCashBookForm.Name Or
                meLoadAs = OperatorLogBookForm.Name Then
                selectSeries()

            ElseIf meLoadAs = "transaction" Then
                ' The hidden code column of the current row identifies the series;
                ' GetSeriesByCode's result becomes the active transaction form's series before its
                ' details are refreshed.
                newTranForm(TFindex).MySeries = GetSeriesByCode("", DGV("code", DGV.CurrentRow.Index).Value, mySeriesFor)
                newTranForm(TFindex).SetSeriesDetails()
                ' The caller is re-enabled and focused before this form and its shadow close, so
                ' focus lands on meFocusTo rather than on whatever window comes next.
                meCallTo.Enabled = True
                meFocusTo.focus()
                Me.Close()

                ShadowForm3.Close()

            ElseIf meLoadAs = "transactionModify" Then
                ' A "Select All" row takes an empty series (no code, no name): every series.
                If Trim(DGV("sname", DGV.CurrentRow.Index).Value) = "Select All" Then
                    modTranForm(mTFind).MySeries = New SeriesClass
                Else
                    ' Any other row loads the series by its code, the same way as in the
                    ' transaction branch.
                    modTranForm(mTFind).MySeries = GetSeriesByCode("", DGV("code", DGV.CurrentRow.Index).Value, mySeriesFor)
                End If


                ' Focus goes to the modify form's grid directly. meFocusTo is not used in this
                ' branch.
                meCallTo.Enabled = True
                modTranForm(mTFind).DGV.Focus()
                Me.Close()

                ShadowForm3.Close()
                ' Fill runs last, after the picker and shadow are gone, using the Series value of
                ' whatever MySeries was assigned above.
                modTranForm(mTFind).Fill(modTranForm(mTFind).MySeries.Series)

            ElseIf meLoadAs = OpticalDetailForm.Name Then
                ' The optical form receives the series name and its tname value as plain strings;
                ' appending String.Empty turns a null cell into "".
                OpticalDetailForm.mySeries = DGV("parnam", DGV.CurrentRow.Index).Value & String.Empty
                OpticalDetailForm.MySeriesType = DGV("tname", DGV.CurrentRow.Index).Value & String.Empty
                meCallTo.Enabled = True
                meFocusTo.focus()
                ' A new entry number is generated for the chosen series name and written into the
                ' optical form's textbox before this form closes.
                OpticalDetailForm.txtEntryNo.Text = GetNewBillNo("J", True, "no", DGV("parnam", DGV.CurrentRow.Index).Value & String.Empty)
                Me.Close()

                ShadowForm3.Close()
            ElseIf meLoadAs = ChallanToBillConversionForm.Name Then
                ' The challan conversion receives the series name and the series' type value; a
                ' blank type is passed on as an empty string, not as "P".
                ChallanToBillConversionForm.mySeries = DGV("parnam", DGV.CurrentRow.Index).Value & String.Empty
                If Trim(DGV("type", DGV.CurrentRow.Index).Value & String.Empty).Length > 0 Then
                    ChallanToBillConversionForm.mySeriesCalc = DGV("type", DGV.CurrentRow.Index).Value & String.Empty
                Else
                    ChallanToBillConversionForm.mySeriesCalc = String.Empty
                End If
                meCallTo.Enabled = True
                meFocusTo.focus()
                Me.Close()
                ShadowForm3.Close()
                ' Convert is started only after this picker and its shadow are closed.
                ChallanToBillConversionForm.Convert()
            End If

        ElseIf e.KeyCode = Keys.Escape Then
            ' In multiselect mode, what Escape undoes depends on meLoadFrom.
            If meLoadAs = "multiselect" Then
                ' Cancelling from the import/export form clears its series, sets txtTfSales back
                ' to "NO", empties the label that shows the chosen series and returns focus to
                ' txtTfSales.
                If meLoadFrom = DataImportExportForm.Name Then
                    Me.Close()
                    ShadowForm3.Close()

                    DataImportExportForm.Enabled = True
                    DataImportExportForm.mySeries = String.Empty
                    DataImportExportForm.txtTfSales.Text = "NO"
                    DataImportExportForm.lblSale.Text = String.Empty
                    DataImportExportForm.txtTfSales.Focus()
                ElseIf meLoadFrom = modifyTransactionform.Name Then
                    ' If the zoom-in list still has rows, the modify form is closed, mTFind steps
                    ' back one slot, and the zoom-in list reopens in MODIFY mode tied to the
                    ' transaction form that Get_TfIndex leaves selected. Otherwise the modify form
                    ' is closed and control returns to the main menu.
                    If TableZoomInList.Rows.Count > 0 Then
                        Call Get_TfIndex()
                        modTranForm(mTFind).Close()
                        mTFind = mTFind - 1
                        ZoomInListForm.meLoadAs = "MODIFY"
                        ZoomInListForm.meLoadFrom = newTranForm(TFindex).Name
                        ZoomInListForm.meLoadFromForm = newTranForm(TFindex)
                        ZoomInListForm.meFocusTo = newTranForm(TFindex).DGV
                        ZoomInListForm.myMenuCommand = newTranForm(TFindex).myMenuMainFormModify
                        ZoomInListForm.Show()
                    Else
                        TFindex = 0
                        modTranForm(mTFind).Close()
                        mTFind = mTFind - 1
                        loadframe()
                        mainform.Enabled = True
                        mainform.Activate()
                        mainform.Buttons.Button0.Focus()
                        mainform.Buttons.Button0.Focus()
                        Me.Close()

                        ShadowForm3.Close()
                    End If

                End If
            ElseIf meLoadAs = OperatorLogBookForm.Name Then
                ' Each report caller is closed out the same way: this form and its shadow close,
                ' then the report form is re-enabled and focused on its first field. The operator
                ' log book also clears its remark text.
                Me.Close()

                ShadowForm3.Close()
                OperatorLogBookForm.Enabled = True
                OperatorLogBookForm.txtRemark.Focus()
                OperatorLogBookForm.txtRemark.Text = ""

            ElseIf meLoadAs = "NarcoticsReportForm" Then
                Me.Close()
                ShadowForm3.Close()
                NarcoticsReportForm.Enabled = True
                NarcoticsReportForm.txtDateFrom.Focus()
            ElseIf meLoadAs = "DailyMrReportForm" Then
                Me.Close()
                ShadowForm3.Close()
                DailyMrReportForm.Enabled = True
                DailyMrReportForm.txtDateFrom.Focus()
            ElseIf meLoadAs = "DailyPartyReportForm" Then
                Me.Close()
                ShadowForm3.Close()
                DailyPartyReportForm.Enabled = True
                DailyPartyReportForm.txtDateFrom.Focus()
            ElseIf meLoadAs = "DailyGroupReportForm" Then
                Me.Close()
                ShadowForm3.Close()
                DailyGroupReportForm.Enabled = True
                DailyGroupReportForm.txtDateFrom.Focus()
            ElseIf meLoadAs = PetrolPumpCashBookForm.Name Then
                Me.Close()
                ShadowForm3.Close()
                PetrolPumpCashBookForm.Enabled = True
                PetrolPumpCashBookForm.txtDateFrom.Focus()
            ElseIf meLoadAs = "DailySupplierReportForm" Then
                Me.Close()
                ShadowForm3.Close()
                DailySupplierReportForm.Enabled = True
                DailySupplierReportForm.txtDateFrom.Focus()
            ElseIf meLoadAs = "DailyDayMonthBillWiseReportForm" Then
                Me.Close()
                ShadowForm3.Close()
                DailyDayMonthBillWiseReportForm.Enabled = True
                DailyDayMonthBillWiseReportForm.txtDateFrom.Focus()
            ElseIf meLoadAs = "CancledBillReportsForm" Then
                Me.Close()
                ShadowForm3.Close()
                CancledBillReportsForm.Enabled = True
                CancledBillReportsForm.btnPreviewReport.Focus()
            ElseIf meLoadAs = "DailyDiscountStatementForm" Then
                Me.Close()
                ShadowForm3.Close()
                DailyDiscountStatementForm.Enabled = True
                DailyDiscountStatementForm.txtDateFrom.Focus()
            ElseIf meLoadAs = "DoctorReportForm" Then
                Me.Close()
                ShadowForm3.Close()
                DoctorReportForm.Enabled = True
                DoctorReportForm.txtDateFrom.Focus()
            ElseIf meLoadAs = "SalePurchaseRegisterPrintForm" Then
                Me.Close()
                ShadowForm3.Close()
                SalePurchaseRegisterPrintForm.Enabled = True
                ' Cancelling for the sale/purchase register print sets its series text to "ALL"
                ' rather than leaving it blank.
                SalePurchaseRegisterPrintForm.txtSeries.Text = "ALL"

                SalePurchaseRegisterPrintForm.txtPartyReport.Focus()
            ElseIf meLoadAs = "transaction" Then
                ' With more than one transaction form open, the current one is closed and the
                ' zoom-in list is reopened against the previous form (TFindex - 1) before TFindex
                ' is decremented. The list is configured using the current index, so this order
                ' must be kept.
                If TFindex > 1 Then
                    ZoomInListForm.meLoadAs = "new"
                    ZoomInListForm.meLoadFrom = newTranForm(TFindex).Name
                    ZoomInListForm.meLoadFromForm = newTranForm(TFindex - 1)
                    ZoomInListForm.meFocusTo = newTranForm(TFindex - 1).DGV
                    ZoomInListForm.myMenuCommand = newTranForm(TFindex).myMenuMainform
                    ZoomInListForm.Show()
                    newTranForm(TFindex).Close()
                    TFindex = TFindex - 1

                    Me.Close()

                    ShadowForm3.Close()
                Else
                    ' For the first transaction form, Escape closes it, resets the transaction
                    ' counters and returns to the main menu.
                    newTranForm(TFindex).Close()
                    TFindex = 0
                    checksalesnew = 0
                    checknewbatch = 0
                    loadframe()
                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                    mainform.Buttons.Button0.Focus()
                    Me.Close()

                    ShadowForm3.Close()
                End If
            ElseIf meLoadAs = "transactionModify" Then
                ' Mirrors the multiselect Escape from the modify form, with one difference: when
                ' the zoom-in list has rows, this picker and its shadow are not closed here.
                If TableZoomInList.Rows.Count > 0 Then
                    Call Get_TfIndex()
                    modTranForm(mTFind).Close()
                    mTFind = mTFind - 1
                    ZoomInListForm.meLoadAs = "MODIFY"
                    ZoomInListForm.meLoadFrom = newTranForm(TFindex).Name
                    ZoomInListForm.meLoadFromForm = newTranForm(TFindex)
                    ZoomInListForm.meFocusTo = newTranForm(TFindex).DGV
                    ZoomInListForm.myMenuCommand = newTranForm(TFindex).myMenuMainFormModify
                    ZoomInListForm.Show()
                Else
                    TFindex = 0
                    modTranForm(mTFind).Close()
                    mTFind = mTFind - 1
                    loadframe()
                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                    mainform.Buttons.Button0.Focus()
                    Me.Close()

                    ShadowForm3.Close()
                End If
            ElseIf meLoadAs = OpticalDetailForm.Name Then
                ' Escape from the optical picker closes the optical detail form itself, not just
                ' this list, and returns to the main menu.
                OpticalDetailForm.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
                mainform.Buttons.Button0.Focus()
                Me.Close()

                ShadowForm3.Close()
            ElseIf meLoadAs = ChallanToBillConversionForm.Name Then
                ' Cancelling the challan conversion only restores the caller; no series is set and
                ' Convert is not run.
                meCallTo.Enabled = True
                meFocusTo.focus()
                Me.Close()
                ShadowForm3.Close()
            End If

        ElseIf e.KeyCode = Keys.F2 And meLoadAs <> "multiselect" Then
            ' F2 refreshes the format names, marks the panel for "add" and disables the grid while
            ' the panel is open. The panel fields keep their previous contents, except txtSeries,
            ' which every Escape and save clears.
            Call GetFormatName()
            meAs = "add"
            DGV.Enabled = False
            panelCreateSeries.Visible = True
            panelShadow.Visible = True
            txtSeries.Focus()

        ElseIf e.KeyCode = Keys.F3 And meLoadAs <> "multiselect" Then
            Call GetFormatName()
            ' F3 opens the same panel in "edit" mode and fills it from the current row.
            meAs = "edit"
            DGV.Enabled = False
            panelCreateSeries.Visible = True
            panelShadow.Visible = True
            ' From here to the end of the procedure, a failing statement is skipped. For example,
            ' with no current row the fields simply keep their earlier text.
            On Error Resume Next
            ' The code is captured first; updateSeries uses it in its WHERE clause.
            mySeriesCode = DGV("code", DGV.CurrentRow.Index).Value
            txtSeries.Text = DGV("parnam", DGV.CurrentRow.Index).Value
            txtFor.Text = DGV("sname", DGV.CurrentRow.Index).Value
            ' A blank type name is shown as BOTH. Any other value, including BOTH itself, is shown
            ' unchanged.
            If Trim(DGV("tname", DGV.CurrentRow.Index).Value & String.Empty).Length > 0 And Trim(DGV("tname", DGV.CurrentRow.Index).Value & String.Empty) <> "BOTH" Then
                txtType.Text = DGV("tname", DGV.CurrentRow.Index).Value & String.Empty
            Else
                txtType.Text = "BOTH"
            End If

            ' Blank cells fall back to the defaults the entry lists start from: calculation "P",
            ' rate "Default" and format "DEFAULT".
            If Trim(DGV("type", DGV.CurrentRow.Index).Value & String.Empty).Length > 0 Then
                txtCalculation.Text = DGV("type", DGV.CurrentRow.Index).Value & String.Empty
            Else
                txtCalculation.Text = "P"
            End If

            If Trim(DGV("onBases", DGV.CurrentRow.Index).Value & String.Empty).Length > 0 Then
                txtRate.Text = DGV("onBases", DGV.CurrentRow.Index).Value & String.Empty
            Else
                txtRate.Text = "Default"
            End If

            If Trim(DGV("form", DGV.CurrentRow.Index).Value & String.Empty).Length > 0 Then
                txtFormat.Text = DGV("form", DGV.CurrentRow.Index).Value & String.Empty
            Else
                txtFormat.Text = "DEFAULT"
            End If
            ' The date-wise flag is shown as YES only when the stored value is exactly YES;
            ' anything else, including blank, is shown as NO.
            If Trim(DGV("misc1", DGV.CurrentRow.Index).Value & String.Empty) = "YES" Then
                txtDateWiseRate.Text = DGV("misc1", DGV.CurrentRow.Index).Value & String.Empty
            Else
                txtDateWiseRate.Text = "NO"
            End If
            txtSeries.Focus()
        ElseIf e.KeyCode = Keys.Delete Then
            ' Delete is handled in every mode, multiselect included. The grid is reloaded only
            ' when the user answers Yes and a current row exists.
            reply = MsgBox("Delete Series", MsgBoxStyle.YesNo)
            If reply = vbYes AndAlso DGV.CurrentRow IsNot Nothing Then
                mySeriesCode = DGV("code", DGV.CurrentRow.Index).Value
                DeleteSeries()
                Load_Series()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles typed characters: a prefix search over the series names, shown in lblSearch, plus
    ''' the multiselect tick commands.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress

        ' c is the character code of the key. ASCII 43, 45, 42, 47 and 32 are '+', '-', '*', '/'
        ' and space.
        Dim c As Integer = Asc(e.KeyChar), index As Integer
        JetLoad_KeyPress(c, DGV, Me)
        ' In multiselect mode, 43, 45, 42, 47 and 32 are row commands handled below and are kept
        ' out of the search text.
        If Not ((c = 43 And meLoadAs = "multiselect") Or (c = 45 And meLoadAs = "multiselect") Or (c = 42 And meLoadAs = "multiselect") Or (c = 47 And meLoadAs = "multiselect") Or (c = 32 And meLoadAs = "multiselect")) Then
            ' Codes 13 and 27 leave the search text and highlighting unchanged.
            If Not (c = 13 Or c = 27) Then
                ' FoundFirst ensures only the first matching row becomes current; later matches
                ' are only recoloured.
                Dim RCounter As Integer, FoundFirst As Byte, X As Integer
                X = 0
                FoundFirst = 0
                Dim T3 As Short
                ' Backspace (8) removes the last search character. Other keys except 27, 13 and 18
                ' are appended in upper case, so typing "a" then "b" searches for "AB".
                If c = 8 Then 'backspace
                    T3 = Len(lblSearch.Text)
                    If T3 > 0 Then : lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, T3 - 1) : End If
                ElseIf Not (c = 27 Or c = 13 Or c = 18) Then
                    lblSearch.Text = UCase(lblSearch.Text & Chr(c))
                End If
                ' First pass: every row whose name does not start with the current search text
                ' goes back to the base text colour. With an empty search, every row is reset.
                For RCounter = 0 To DGV.Rows.Count - 1
                    X = Len(Trim(lblSearch.Text))
                    If Not (Microsoft.VisualBasic.Left(DGV("parnam", RCounter).Value, X) = Trim(lblSearch.Text) And X > 0) Then
                        DGV.Rows(RCounter).DefaultCellStyle.ForeColor = colorMybaseFore
                    End If
                Next
                ' Second pass, also run after a backspace: the first name with the search prefix
                ' becomes current and every matching name is recoloured.
                If Not (c = 27 Or c = 13 Or c = 18) Then
                    X = Len(Trim(lblSearch.Text))
                    For RCounter = 0 To DGV.Rows.Count - 1
                        ' With an empty search (X = 0) every name matches on the empty prefix, so
                        ' row 0 becomes current and takes the highlight colour.
                        If Microsoft.VisualBasic.Left(DGV("parnam", RCounter).Value, X) = Trim(lblSearch.Text) And FoundFirst = 0 Then
                            DGV.Rows(RCounter).Selected = True
                            DGV.CurrentCell = DGV.Rows(RCounter).Cells("parnam")
                            index = RCounter
                            ' The match is scrolled to sit up to seven rows below the top: a match
                            ' at row 10 puts row 3 first, and a match at row 5 puts row 0 first.
                            DGV.FirstDisplayedScrollingRowIndex = IIf(index > 7, index - 7, 0) 'This will scroll and select text
                            DGV.Rows(RCounter).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                            FoundFirst = 1
                        End If
                        If Microsoft.VisualBasic.Left(DGV("parnam", RCounter).Value, X) = Trim(lblSearch.Text) And X > 0 Then
                            DGV.Rows(RCounter).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                        End If
                    Next
                    ' If a non-empty search matches nothing, a message names the text and its last
                    ' character is dropped. For example, when no name starts with AB, typing B
                    ' after A leaves the search at A. Rows that matched A are not recoloured until
                    ' the next key.
                    If FoundFirst <> 1 And X > 0 Then MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found") : T3 = Len(lblSearch.Text) : If T3 > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, T3 - 1)
                End If
            End If
        End If
        ' Tick commands act on the current row. '+' ticks and '-' unticks, and space toggles the
        ' tick; each then moves to the next row, except on the last row. '*' ticks every row and
        ' '/' unticks every row, without moving.
        If meLoadAs = "multiselect" Then
            If c = 43 Then 'select
                DGV("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If

            If c = 45 Then 'deselect
                DGV("check", DGV.CurrentRow.Index).Value = False

                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If

            If c = 32 Then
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

            If c = 42 Then
                For i As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = True
                Next
            ElseIf c = 47 Then
                For i As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = False
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Public prefix search for callers that set lblSearch.Text themselves. It selects, scrolls and
    ''' highlights matches as the key handler does, but it does not first reset the colour of rows
    ''' that no longer match.
    ''' </summary>
    Public Sub DirectSerch()
        ' X is not declared in this procedure; the search length is kept in an outer X, not a
        ' local.
        X = Len(Trim(lblSearch.Text))
        ' FoundFirst starts at 0, so the first matching row becomes current.
        Dim FoundFirst As Short, T3 As Short
        For RCounter As Integer = 0 To DGV.Rows.Count - 1
            If Microsoft.VisualBasic.Left(DGV("parnam", RCounter).Value, X) = Trim(lblSearch.Text) And FoundFirst = 0 Then
                DGV.Rows(RCounter).Selected = True
                DGV.CurrentCell = DGV.Rows(RCounter).Cells("parnam")
                DGV.FirstDisplayedScrollingRowIndex = IIf(RCounter > 7, RCounter - 7, 0) 'This will scroll and select text
                DGV.Rows(RCounter).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                FoundFirst = 1
            End If
            If Microsoft.VisualBasic.Left(DGV("parnam", RCounter).Value, X) = Trim(lblSearch.Text) And X > 0 Then
                DGV.Rows(RCounter).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
            End If
        Next
        ' A non-empty search with no match is reported and shortened by one character, as in
        ' DGV_KeyPress.
        If FoundFirst <> 1 And X > 0 Then MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found") : T3 = Len(lblSearch.Text) : If T3 > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, T3 - 1)
    End Sub

    ''' <summary>
    ''' The panel fields form an Enter chain: series, for, type, calculation, rate, format and
    ''' date-wise rate; Enter on the last field saves. Escape on any field hides the panel and
    ''' re-enables the grid, but clears only txtSeries.
    ''' </summary>
    Private Sub txtSeries_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSeries.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                txtFor.Focus()
            Case Keys.Escape
                panelCreateSeries.Visible = False
                panelShadow.Visible = False
                txtSeries.Text = ""
                DGV.Enabled = True
                DGV.Focus()
        End Select
    End Sub
    Private Sub txtFor_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFor.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                txtType.Focus()
            Case Keys.Escape
                panelCreateSeries.Visible = False
                panelShadow.Visible = False
                txtSeries.Text = ""
                DGV.Enabled = True
                DGV.Focus()
        End Select
        If e.KeyCode = Keys.Up Then
            ' Up sends Shift+Tab, which moves focus to the previous control in the form's tab
            ' order.
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtType_KeyDown(sender As Object, e As KeyEventArgs) Handles txtType.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                txtCalculation.Focus()
            Case Keys.Escape
                panelCreateSeries.Visible = False
                panelShadow.Visible = False
                txtSeries.Text = ""
                DGV.Enabled = True
                DGV.Focus()
        End Select
        If e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtType_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtType.KeyPress
        ' ChangeTextForAll receives this form, the key code, the textbox and the comma-separated
        ' list of allowed values for this field.
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "BOTH,CASH,CREDIT")
    End Sub
    Private Sub txtCalculation_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCalculation.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                txtRate.Focus()
            Case Keys.Escape
                panelCreateSeries.Visible = False
                panelShadow.Visible = False
                txtSeries.Text = ""
                DGV.Enabled = True
                DGV.Focus()
        End Select
        If e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub txtCalculation_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCalculation.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "P,I,E")
    End Sub
    Private Sub txtRate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRate.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                txtFormat.Focus()
            Case Keys.Escape
                panelCreateSeries.Visible = False
                panelShadow.Visible = False
                txtSeries.Text = ""
                DGV.Enabled = True
                DGV.Focus()
        End Select
        If e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    ''' <summary>
    ''' The rate choices include "Default", which is what F3 shows when onBases is blank.
    ''' </summary>
    Private Sub txtRate_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRate.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "Default,A-Rate,B-Rate,C-Rate,D-Rate,E-Rate,F-Rate,G-Rate,H-Rate,I-Rate,M.R.P.")
    End Sub
    Private Sub TxtFormat_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFormat.KeyPress
        ' The choices come from myFormatNames, built by GetFormatName on each F2 or F3, so new
        ' print formats appear the next time the panel opens.
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, myFormatNames)
    End Sub
    Private Sub TxtFormat_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFormat.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter : txtDateWiseRate.Focus()
            Case Keys.Escape : panelCreateSeries.Visible = False : panelShadow.Visible = False : txtSeries.Text = "" : DGV.Enabled = True : DGV.Focus()
        End Select
        If e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub TxtDateWiseRate_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDateWiseRate.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "YES,NO")
    End Sub
    ''' <summary>
    ''' Enter on the last field saves and closes the panel. meAs decides between insert and update;
    ''' if it is neither, nothing is written, but the panel still closes and the grid reloads.
    ''' </summary>
    Private Sub TxtDateWiseRate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateWiseRate.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If meAs = "add" Then
                    AddSeries()
                ElseIf meAs = "edit" Then
                    updateSeries()
                End If
                panelCreateSeries.Visible = False
                panelShadow.Visible = False
                txtSeries.Text = ""
                ' The reload shows the saved series. In multiselect mode F2 and F3 are ignored, so
                ' this path is reached only in the other modes.
                Load_Series()
                DGV.Enabled = True
                DGV.Focus()
            Case Keys.Escape
                panelCreateSeries.Visible = False
                panelShadow.Visible = False
                txtSeries.Text = ""
                DGV.Enabled = True
                DGV.Focus()
        End Select
        If e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    ''' <summary>
    ''' Inserts a new series from the panel fields. Its code is one more than the highest existing
    ''' numeric series code.
    ''' </summary>
    Sub AddSeries()
        Dim conn As New OleDb.OleDbConnection, stQry As String
        conn.ConnectionString = connectionString
        conn.Open()

        ' Codes are stored as text, so they are sorted numerically. For codes 9, 10 and 2, text
        ' order would pick 9, but the numeric sort picks 10 and the new code becomes 11.
        If DataFrom = "server" Then
            stQry = "SELECT top 1 CODE FROM supportall where sgcode='SERIES' order by cast(CODE as int) desc"
        Else
            stQry = "select top 1 code from supportall where sgcode='SERIES' order by val(code) desc"
        End If

        Dim da As New OleDb.OleDbDataAdapter(stQry, conn)
        Dim ds As New DataSet

        da.Fill(ds, "ser")
        If ds.Tables("ser").Rows.Count > 0 Then
            mySeriesCode = Val(ds.Tables("ser").Rows(0)("code").ToString) + 1
        Else
            ' When no series exists yet, the first code assigned is "2".
            mySeriesCode = "2"
        End If

        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = conn
        ' The brackets make type be read as a column name. OleDb ignores the parameter names and
        ' binds by position, so the ten AddWithValue calls must stay in the order of the column
        ' list.
        cmd.CommandText = "insert into supportall(code,sname,parnam,sgcode,tname,[type],form,gcode,onBases,misc1) values(?,?,?,?,?,?,?,?,?,?)"
        cmd.Parameters.AddWithValue("@code", mySeriesCode)
        cmd.Parameters.AddWithValue("@sname", txtFor.Text)
        cmd.Parameters.AddWithValue("@parnam", txtSeries.Text)
        cmd.Parameters.AddWithValue("@sgcode", "SERIES")
        cmd.Parameters.AddWithValue("@tname", txtType.Text)
        cmd.Parameters.AddWithValue("@typ", txtCalculation.Text)
        cmd.Parameters.AddWithValue("@form", txtFormat.Text)
        ' A Nothing mySeriesFor is stored as an empty gcode, so the new series then passes every
        ' caller's gcode filter.
        cmd.Parameters.AddWithValue("@gcode", mySeriesFor & String.Empty)
        cmd.Parameters.AddWithValue("@onbases", txtRate.Text)
        cmd.Parameters.AddWithValue("@misc1", txtDateWiseRate.Text)
        cmd.ExecuteNonQuery()
        conn.Close()

    End Sub
    ''' <summary>
    ''' Overwrites every panel field of the series whose code F3 captured in mySeriesCode. gcode is
    ''' reset to the current mySeriesFor.
    ''' </summary>
    Sub updateSeries()
        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()

        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = conn
        ' Parameters bind by position: the eight SET values come first and the code is bound last,
        ' for the WHERE clause.
        cmd.CommandText = "update supportall set sname=?,parnam=?,tname=?,[type]=?,form=?,gcode=?,onbases=?,misc1=? where sgcode='SERIES' and code=?"
        cmd.Parameters.AddWithValue("@sname", txtFor.Text)
        cmd.Parameters.AddWithValue("@parnam", txtSeries.Text)
        cmd.Parameters.AddWithValue("@tname", txtType.Text)
        cmd.Parameters.AddWithValue("@typ", txtCalculation.Text)
        cmd.Parameters.AddWithValue("@form", txtFormat.Text)
        cmd.Parameters.AddWithValue("@gcode", mySeriesFor & String.Empty)
        cmd.Parameters.AddWithValue("@onbases", txtRate.Text)
        cmd.Parameters.AddWithValue("@misc1", txtDateWiseRate.Text)
        cmd.Parameters.AddWithValue("@code", mySeriesCode & String.Empty)
        cmd.ExecuteNonQuery()
        conn.Close()
    End Sub
    ''' <summary>
    ''' Deletes the series row whose code the Delete key captured. The sgcode condition restricts
    ''' the delete to series records even if another record kind shares the code.
    ''' </summary>
    Sub DeleteSeries()
        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()

        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = conn
        cmd.CommandText = "delete from supportall where sgcode='SERIES' and code=?"
        cmd.Parameters.AddWithValue("@code", mySeriesCode & String.Empty)
        cmd.ExecuteNonQuery()
        conn.Close()
    End Sub

    ''' <summary>
    ''' Builds the selected names and hands them to the form named by meLoadFrom. If no branch
    ''' matches, the names are built but nothing else happens and this form stays open.
    ''' </summary>
    Private Sub selectSeries()
        Dim tempNames As String = String.Empty
        ' In multiselect mode, each ticked row adds its quoted name followed by a comma. With
        ' nothing ticked, the current row is used, provided its name is not blank.
        If meLoadAs = "multiselect" Then
            For i As Integer = 0 To DGV.Rows.Count - 1
                If DGV.Item("check", i).Value = True Then
                    tempNames &= QuoteSeriesName(DGV("parnam", i).Value) & ","
                End If
            Next
            If tempNames.Length = 0 Then
                If Trim(DGV("parnam", DGV.CurrentRow.Index).Value & String.Empty).Length > 0 Then
                    tempNames &= QuoteSeriesName(DGV("parnam", DGV.CurrentRow.Index).Value) & ","
                End If
            End If
        End If

        ' The trailing comma is removed: ticking A and MAIN'S gives 'A','MAIN''S'. If the list is
        ' still empty, as in every non-multiselect mode, the current row's name is passed
        ' unquoted.
        If tempNames.Length > 0 Then : tempNames = Mid(tempNames, 1, Len(tempNames) - 1) : Else : tempNames = DGV("parnam", DGV.CurrentRow.Index).Value & "" : End If
        ' Each branch stores the names in the caller's mySeries, closes this form and its shadow,
        ' and then either runs the report or opens the next picker in the chain.
        If meLoadFrom = "DailyMrReportForm" Then
            DailyMrReportForm.mySeries = tempNames
            Me.Close()
            ShadowForm3.Close()
            mainform.Refresh()
            ' A summary report runs at once. Otherwise the salesman list opens next in multiselect
            ' mode, tied to the same report, inside a fresh ShadowForm3.
            If DailyMrReportForm.myReportType = "summary" Then
                DailyMrReportForm.Do_Report()
            Else
                ShadowForm3.Close()
                ShadowForm3.Show()
                SalesManForm.meLoadAs = "multiselect"
                SalesManForm.meLoadFrom = "DailyMrReportForm"
                ShadowForm3.ShadoAlign(SalesManForm)
                SalesManForm.DGV.Focus()
            End If
        ElseIf meLoadFrom = "DailyPartyReportForm" Then
            DailyPartyReportForm.mySeries = tempNames
            Me.Close()
            ShadowForm3.Close()
            mainform.Refresh()
            If DailyPartyReportForm.myReportType = "summary" Then
                DailyPartyReportForm.Do_Report()
            Else
                ' A new ledger form is created in the next slot of newLedgerForm (ledIndex is
                ' incremented first) and loaded with the trimmed value of real in multiselect mode
                ' for this report.
                real = "C6"
                ShadowForm.Close()
                ShadowForm.Show()

                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "multiselect"
                newLedgerForm(ledIndex).meLoadFrom = "DailyPartyReportForm"
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                Me.Enabled = False
            End If
        ElseIf meLoadFrom = "DailyGroupReportForm" Then
            DailyGroupReportForm.mySeries = tempNames
            Me.Close()
            ShadowForm3.Close()
            mainform.Refresh()
            If DailyGroupReportForm.myReportType = "summary" Then
                DailyGroupReportForm.Do_Report()
            Else
                ' The group list opens next in selectgroup mode. If it has no rows, it is closed
                ' at once and focus goes back to the report's start date.
                Me.Enabled = False
                ShadowForm2.Close()
                ShadowForm2.Show()
                ItemGroupListForm.loadFor = "selectgroup"
                ItemGroupListForm.meCallFrom = "DailyGroupReportForm"
                ShadowForm2.ShadoAlign(ItemGroupListForm)
                ItemGroupListForm.DGV.Focus()

                If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                    ItemGroupListForm.Close()
                    Me.Enabled = True
                    DailyGroupReportForm.txtDateFrom.Focus()
                End If
            End If
        ElseIf meLoadFrom = PetrolPumpCashBookForm.Name Then
            ' The petrol pump cash book runs its report as soon as the series are chosen.
            PetrolPumpCashBookForm.mySeries = tempNames
            Me.Close()
            ShadowForm3.Close()
            mainform.Refresh()
            PetrolPumpCashBookForm.Do_Report()
        ElseIf meLoadFrom = "DailySupplierReportForm" Then
            DailySupplierReportForm.mySeries = tempNames
            Me.Close()
            ShadowForm3.Close()
            mainform.Refresh()
            If DailySupplierReportForm.myReportType = "summary" Then
                DailySupplierReportForm.Do_Report()
            Else
                real = "D31"
                ShadowForm.Close()
                ShadowForm.Show()

                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "DailySupplierReportForm"
                newLedgerForm(ledIndex).meLoadFrom = "DailySupplierReportForm"
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                Me.Enabled = False
            End If
        ElseIf meLoadFrom = "DailyDayMonthBillWiseReportForm" Then
            DailyDayMonthBillWiseReportForm.mySeries = tempNames
            Me.Close()
            ShadowForm3.Close()
            mainform.Refresh()
            ' When the Store setting is not "01", a store picker is opened next and closed
            ' straight away if it lists no stores. Otherwise the report runs immediately with an
            ' empty store.
            If setupmodule.Setting.Store <> "01" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                MultiStoreForm.meLoadAs = "DailyDayMonthBillWiseReportForm"
                MultiStoreForm.meCallTo = DailyDayMonthBillWiseReportForm
                MultiStoreForm.meFocusTo = DailyDayMonthBillWiseReportForm.btnPreviewReport
                ShadowForm3.ShadoAlign(MultiStoreForm)
                MultiStoreForm.DGV.Focus()
                If MultiStoreForm.DGV.Rows.Count <= 0 Then
                    ShadowForm3.Close()
                    MultiStoreForm.Close()
                End If
            Else
                DailyDayMonthBillWiseReportForm.myStore = ""
                DailyDayMonthBillWiseReportForm.Show()
                DailyDayMonthBillWiseReportForm.Report(DailyDayMonthBillWiseReportForm.print)
            End If

        ElseIf meLoadFrom = "DailyDiscountStatementForm" Then
            DailyDiscountStatementForm.mySeries = tempNames
            Me.Close()
            ShadowForm3.Close()
            mainform.Refresh()
            If setupmodule.Setting.Store <> "01" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                MultiStoreForm.meLoadAs = "DailyDiscountStatementForm"
                MultiStoreForm.meCallTo = DailyDiscountStatementForm
                MultiStoreForm.meFocusTo = DailyDiscountStatementForm.btnPreviewReport
                ShadowForm3.ShadoAlign(MultiStoreForm)
                MultiStoreForm.DGV.Focus()
                If MultiStoreForm.DGV.Rows.Count <= 0 Then
                    ShadowForm3.Close()
                    MultiStoreForm.Close()
                End If
            Else
                ' With the Store setting at "01", the discount statement goes on to the item group
                ' picker instead of the store picker.
                ShadowForm2.Close()
                ShadowForm2.Show()

                ItemGroupListForm.loadFor = "selectgroup"
                ItemGroupListForm.meCallFrom = "DailyDiscountStatementForm"
                ShadowForm2.ShadoAlign(ItemGroupListForm)
                ItemGroupListForm.DGV.Focus()
            End If
        ElseIf meLoadFrom = "NarcoticsReportForm" Then
            NarcoticsReportForm.mySeries = tempNames
            Me.Close()
            ShadowForm3.Close()
            mainform.Refresh()
            NarcoticsReportForm.Do_Report()

        ElseIf meLoadFrom = "SalePurchaseRegisterPrintForm" Then
            SalePurchaseRegisterPrintForm.mySeries = tempNames
            Me.Close()
            ShadowForm3.Close()
            mainform.Refresh()
            SalePurchaseRegisterPrintForm.Enabled = True
            SalePurchaseRegisterPrintForm.txtPartyReport.Focus()
        ElseIf meLoadFrom = DataImportExportForm.Name Then
            DataImportExportForm.mySeries = tempNames
            DataImportExportForm.lblSale.Text = tempNames
            Me.Close()
            ShadowForm3.Close()
            mainform.Refresh()
            DataImportExportForm.Enabled = True
            DataImportExportForm.txtTfPurchase.Focus()

        ElseIf meLoadFrom = "CancledBillReportsForm" Then
            CancledBillReportsForm.mySeries = tempNames
            Me.Close()
            ShadowForm3.Close()
            mainform.Refresh()
            CancledBillReportsForm.Enabled = True
            CancledBillReportsForm.Report(CancledBillReportsForm.myPrint)
        ElseIf meLoadFrom = OperatorLogBookForm.Name Then
            OperatorLogBookForm.mySeries = tempNames
            Me.Close()
            ShadowForm3.Close()
            mainform.Refresh()
            OperatorLogBookForm.Enabled = True
            OperatorLogBookForm.btnPreviewReport.Focus()
        ElseIf meLoadFrom = modifyTransactionform.Name Then
            ' The modify form receives the name list as its series value and is refilled after
            ' this picker and its shadow close.
            modTranForm(mTFind).MySeries.Series = tempNames
            meCallTo.Enabled = True
            modTranForm(mTFind).DGV.Focus()
            Me.Close()
            ShadowForm3.Close()
            modTranForm(mTFind).Fill(modTranForm(mTFind).MySeries.Series)
        ElseIf meLoadFrom = SalePurchaseRegisterForm.Name Then
            ' The register form's series value is replaced by the list and its rows are
            ' re-filtered after this form closes.
            SalePurchaseRegisterForm.MySeries.Series = tempNames
            meCallTo.Enabled = True
            SalePurchaseRegisterForm.DGV.Focus()
            Me.Close()
            ShadowForm3.Close()
            SalePurchaseRegisterForm.Filter_Series()
        ElseIf meLoadFrom = "DoctorReportForm" Then
            DoctorReportForm.mySeries = tempNames
            Me.Close()
            ShadowForm3.Close()
            mainform.Refresh()
            ' For the doctor report, the doctor list opens in selectgroup mode. For other report
            ' types, a generic multiselect list is created over table mdis, field gene1 with extra
            ' fields gene2 and gene3, grouped and titled SELECT PATIENTS. Each list gets its own
            ' new shadow form.
            If DoctorReportForm.myReportFor = "doctor" Then
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                DoctorListForm.meCallFrom = DoctorReportForm.Name
                DoctorListForm.loadFor = "selectgroup"
                newShadowForm(IndexShadow).ShadoAlign(DoctorListForm)
                DoctorListForm.load_DoctorList()
            Else
                sltIndex = sltIndex + 1
                newSelectionListForm(sltIndex) = New SelectionListTemproryForm
                newSelectionListForm(sltIndex).meLoadAs = "multiselect"
                newSelectionListForm(sltIndex).meLoadFrom = DoctorReportForm

                newSelectionListForm(sltIndex).myFieldName = "gene1"
                newSelectionListForm(sltIndex).myExtraFieldName = "gene2,gene3"
                newSelectionListForm(sltIndex).myTableName = "mdis"
                newSelectionListForm(sltIndex).myGroupBy = "yes"
                newSelectionListForm(sltIndex).lblTitle.Text = "SELECT PATIENTS"

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
                newSelectionListForm(sltIndex).DGV.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Wraps a name in single quotes and doubles any quote inside it, so MAIN'S becomes 'MAIN''S'.
    ''' A null value gives ''.
    ''' </summary>
    Private Function QuoteSeriesName(value As Object) As String
        Return "'" & Replace(value & String.Empty, "'", "''") & "'"
    End Function
    ''' <summary>
    ''' Builds myFormatNames for the format field's choices: DEFAULT followed by each distinct
    ''' frmname in mdoc, in name order.
    ''' </summary>
    Private Sub GetFormatName()
        Dim conn As New OleDb.OleDbConnection, stQry As String
        conn.ConnectionString = connectionString
        conn.Open()

        ' DEFAULT is always first, so the list is never empty, even when mdoc has no rows.
        myFormatNames = "DEFAULT,"
        stQry = "select frmname from mdoc group by frmname order by frmname"
        Dim da As New OleDb.OleDbDataAdapter(stQry, conn)
        Dim ds As New DataSet

        da.Fill(ds, "mdoc")
        conn.Close()
        ' Each name is followed by a comma; with names A and B the text becomes "DEFAULT,A,B,".
        For i As Integer = 0 To ds.Tables("mdoc").Rows.Count - 1
            myFormatNames = myFormatNames & ds.Tables("mdoc").Rows(i)("frmname").ToString & ","
        Next
        ' The final comma is dropped, giving "DEFAULT,A,B", or just "DEFAULT" when mdoc has no
        ' rows.
        myFormatNames = Mid(myFormatNames, 1, Len(myFormatNames) - 1)

    End Sub
End Class
