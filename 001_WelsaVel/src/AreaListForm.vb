' Shows the AREA rows of the supportall table in a grid so another form can pick one area or, in
' multiselect mode, tick several. The user can also add (F2), rename (F3) or delete (Delete) areas
' in place. Load_Area fills myDt and binds it, and DGV_KeyPress narrows it with a typed search
' that rebinds a DataView over the same table. Enter or Escape in DGV_KeyDown hands the result
' back to the calling form named by meLoadFrom, or to the target chosen by the mode in meLoadAs.
' The caller sets meLoadAs and meLoadFrom before the form loads, because Align and Load_Area read
' meLoadAs for layout and columns, and the exit branches close this form together with
' ShadowForm2.
Imports System.Data.OleDb

Public Class AreaListForm
    ''' <summary>
    ''' Mode string. "multiselect" adds the tick column, moves the form to the right and enables the
    ''' +, -, *, / and space keys; "led_add_edit" and the two WavesMergeForm values make Enter
    ''' return one area to that form. With any other value the list still shows, but Enter and
    ''' Escape do nothing in DGV_KeyDown.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFor As String = String.Empty
    Public meCallTo As Form
    Public meFocusTo
    ''' <summary>
    ''' Name of the calling form. selectArea and the Escape handler compare it against fixed names,
    ''' and one case uses DataImportExportForm.Name, to decide which form receives the chosen areas.
    ''' </summary>
    Public meLoadFrom As String
    Dim MyledgerName As String
    Dim MyLedgerId As String
    Dim MyLedgerOrdno As String
    ''' <summary>
    ''' Palette colors copied from the shared color settings in Align; Load_Area uses them to style
    ''' the grid and DirectSerch uses them to highlight matches.
    ''' </summary>
    Dim colorMybaseBack As Color
    Dim colorMybaseFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color
    Dim myReal As String
    ''' <summary>
    ''' Holds "add" or "edit", set by F2 or F3, so that Enter in txtArea knows whether to insert a
    ''' new area or rename the one in myAreaCode.
    ''' </summary>
    Dim meAs As String
    ''' <summary>
    ''' Code of the area being renamed or deleted, or the new code computed by addArea. It is a
    ''' string, so numeric results such as Val(...) + 1 are stored as their text, e.g. "11".
    ''' </summary>
    Dim myAreaCode As String
    ''' <summary>
    ''' Backing table for the grid, holding the extra Boolean check column plus every supportall
    ''' column. Search views are built over it, so ticks made while a filter is active land on the
    ''' same rows.
    ''' </summary>
    Dim myDt As New DataTable
    ''' <summary>
    ''' Align must run first, because Load_Area uses the colors it copies into the colorMybase
    ''' fields and the grid width it sets.
    ''' </summary>
    Private Sub AreaListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call Align()
        Call Load_Area()
    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    ''' <summary>
    ''' Sizes and positions the form and its panels, and picks a color set from the number of open
    ''' MDI child forms.
    ''' </summary>
    Sub Align()
        Try
            ' Counts open MDI children. With 0 to 6 a matching Window palette is loaded; with 7 or
            ' more none is loaded, and the colors already held in the shared color variables are
            ' used as they are.
            Dim formCount As Integer = Application.OpenForms.Cast(Of Form).Count(Function(openForm) openForm.IsMdiChild)
            If formCount = 0 Then
                Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window1)
            ElseIf formCount = 1 Then
                Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window2)
            ElseIf formCount = 2 Then
                Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window3)
            ElseIf formCount = 3 Then
                Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window4)
            ElseIf formCount = 4 Then
                Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window5)
            ElseIf formCount = 5 Then
                Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window6)
            ElseIf formCount = 6 Then
                Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window7)
            End If
            ' The shared colors are copied here, so the grid formatting in Load_Area and the
            ' highlight in DirectSerch follow the palette chosen above.
            colorMybaseBack = ColorFormBack
            colorMybaseFore = ColorTextFore
            colorMybaseSelectedBack = ColorSelectedBack
            colorMybaseSelectedFore = ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
            Me.Width = 350 : Me.Height = 380
            ' Multiselect places the form near the right edge, 40 pixels from the top: with
            ' mainwidth 1366 the left is 1366 - 350 - 65 = 951. Any other mode centers it, e.g.
            ' (1366 - 350) / 2 = 508.
            If meLoadAs = "multiselect" Then
                Me.Left = mainwidth - Me.Width - 15 - 50
                Me.Top = 40
            Else
                Me.Left = (mainwidth - Me.Width) / 2
                Me.Top = (mainheight - Me.Height) / 2
            End If
            Me.BackColor = colorMybaseBack
            ' The title label overhangs the form on both sides, and panelMain starts one pixel
            ' above the title's bottom edge and fills the rest of the form height.
            lblTitle.Left = -2 : lblTitle.Width = Me.Width + 20 : lblTitle.Top = -1
            panelMain.Left = 0 : panelMain.Top = lblTitle.Height - 1
            panelMain.Width = Me.Width : panelMain.Height = Me.Height - panelMain.Top
            DGV.Left = 5 : DGV.Top = 5
            ' On the 350 by 380 form with a 36-pixel title, panelMain starts at 35 and is 345
            ' tall, which leaves the grid 280 pixels.
            DGV.Width = Me.Width - 10 : DGV.Height = Int((panelMain.Height - 40) / 28) * 28
            ' The add/rename panel is centered over the form and stays hidden until F2 or F3 shows
            ' it.
            panelCreateArea.Left = (Me.Width - panelCreateArea.Width) / 2
            panelCreateArea.Top = (Me.Height - panelCreateArea.Height) / 2
            panelCreateArea.Visible = False
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reloads every AREA row into a fresh myDt and rebinds the grid. It runs at Load and again
    ''' after each add, rename or delete, so any search filter is dropped and ticks are rebuilt from
    ''' MyLedgerFilterClass.AreaCodeList.
    ''' </summary>
    Sub Load_Area()
        Try
            Dim cn As New OleDb.OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            ' Rows come back ordered by parnam, which addArea and updateArea set to the same text
            ' as sname, so the list reads in name order.
            Dim qbrand As String = "select * from supportall where sgcode='AREA' order by parnam"
            Dim da As New OleDb.OleDbDataAdapter(qbrand, cn)
            myDt = New DataTable
            ' The check column is added before Fill so it exists with a False default. Fill then
            ' appends the supportall columns, and because the column is Boolean the grid shows it
            ' as check boxes.
            myDt.Columns.Add("check", GetType(Boolean))
            myDt.Columns("check").DefaultValue = False
            da.Fill(myDt)
            cn.Close()
            If myDt.Rows.Count > 0 Then
                FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Calibri", colorMybaseFore, colorMybaseSelectedBack,
                                       colorMybaseSelectedFore, 4)
                ' Alternate rows use the form background darkened by 10 on each channel; a back
                ' color of 240,240,240 gives 230,230,230.
                DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
                ' AreaCodeList goes inside an IN clause, so it must be a comma-separated list of
                ' quoted codes such as '3','7', the shape selectArea builds. The rows it names
                ' start ticked.
                If MyLedgerFilterClass.AreaCodeList.Length > 0 Then
                    For Each row As DataRow In myDt.Select("code in(" + MyLedgerFilterClass.AreaCodeList + ")")
                        row("check") = True
                    Next
                End If
                DGV.DataSource = myDt
                ' Every column is hidden first and then only sname, plus check in multiselect, is
                ' shown again, so no other supportall column appears.
                For k As Integer = 0 To DGV.ColumnCount - 1
                    DGV.Columns(k).Visible = False
                Next
                DGV.RowTemplate.Height = 28
                ' In multiselect the tick column is 50 pixels wide at the left and sname takes the
                ' remaining width; otherwise sname fills the whole grid.
                If Me.meLoadAs = "multiselect" Then
                    Dim chk As New DataGridViewCheckBoxColumn
                    chk.Name = "check"
                    DGV.Columns("check").Visible = True : DGV.Columns("check").DisplayIndex = 0
                    DGV.Columns("check").Width = 50 : DGV.Columns("sname").DisplayIndex = 1
                    DGV.Columns("sname").Width = DGV.Width - 50
                Else
                    DGV.Columns("sname").DisplayIndex = 0 : DGV.Columns("sname").Width = DGV.Width
                End If
                DGV.Columns("sname").Visible = True
                DGV.Columns("sname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' Focus starts on the first row. This block runs only when at least one area
                ' exists; otherwise the grid is emptied.
                DGV.CurrentCell = DGV.Rows(0).Cells("sname")
                DGV.Focus()
            Else
                ' With no areas the grid is unbound. Enter, F3 and Delete then find no current row
                ' and do nothing, while F2 can still add the first area.
                DGV.DataSource = Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Keyboard handler for the list. Enter returns the current area, Escape leaves without
    ''' choosing, F2 and F3 open the name panel for add or rename, and Delete removes the current
    ''' area when allowed. e.Handled is left False at the end, so the grid's own handling of these
    ''' keys still runs.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing Then
            ' In multiselect, Enter hands the ticked set to selectArea. In the single-pick modes
            ' the code goes into a field of the target form and the name into its text box, and
            ' focus moves to the next field there.
            If Me.meLoadAs = "multiselect" Then
                selectArea()
            ElseIf Me.meLoadAs = "led_add_edit" Then
                ' Both values are read by column name from the current row, which under a search
                ' filter is a row of the DataView, so the code always belongs to the name shown.
                addledgerform.myArea = DGV.Item("code", DGV.CurrentRow.Index).Value
                addledgerform.txtArea.Text = DGV.Item("sname", DGV.CurrentRow.Index).Value
                addledgerform.txtRout.Focus()
                addledgerform.Enabled = True
                Me.Close()
                ShadowForm2.Close()
            ElseIf meLoadAs = "WavesMergeForm_from" Then
                WavesMergeForm.Enabled = True
                WavesMergeForm.meMergeFrom = DGV.Item("code", DGV.CurrentRow.Index).Value
                WavesMergeForm.txtFrom.Text = DGV.Item("sname", DGV.CurrentRow.Index).Value
                WavesMergeForm.txtTo.Focus()
                Me.Close()
                ShadowForm2.Close()
            ElseIf meLoadAs = "WavesMergeForm_to" Then
                WavesMergeForm.Enabled = True
                WavesMergeForm.meMergeTo = DGV.Item("code", DGV.CurrentRow.Index).Value
                WavesMergeForm.txtTo.Text = DGV.Item("sname", DGV.CurrentRow.Index).Value
                WavesMergeForm.btnMerge.Focus()
                Me.Close()
                ShadowForm2.Close()
            End If
        End If
        ' Escape in multiselect clears the caller's area choice instead of leaving it as it was.
        ' Most callers get "All" or "ALL" in their area box, the ledger lists get an empty list
        ' and reload, and waves_payroll and OutStandingForm only get control back.
        If e.KeyCode = Keys.Escape Then
            If meLoadAs = "multiselect" Then
                If meLoadFrom = "AllLedgerFormNew" Then
                    newAllLedgerForm(alIndex).Enabled = True
                    newAllLedgerForm(alIndex).myAreaCodeList = String.Empty
                    newAllLedgerForm(alIndex).updateAlllist()
                    newAllLedgerForm(alIndex).DGV.Enabled = True
                    newAllLedgerForm(alIndex).DGV.Focus()
                    Me.Close()
                    ShadowForm2.Close()
                ElseIf meLoadFrom = "ledgerform" Then
                    newLedgerForm(ledIndex).Enabled = True
                    ' Clearing the shared AreaCodeList also means no rows start ticked the next
                    ' time this list loads.
                    MyLedgerFilterClass.AreaCodeList = String.Empty
                    newLedgerForm(ledIndex).saveformload(newLedgerForm(ledIndex).myReal)
                    newLedgerForm(ledIndex).DGV.Enabled = True
                    newLedgerForm(ledIndex).DGV.Focus()
                    ShadowForm2.Close()
                    Me.Close()
                ElseIf meLoadFrom = "Entrybookform" Then
                    Entrybookform.Enabled = True
                    Entrybookform.AreaList = String.Empty
                    Entrybookform.txtFiltArea.Text = "All"
                    Entrybookform.txtFiltArea.Focus()
                    ShadowForm2.Close()
                    Me.Close()
                ElseIf meLoadFrom = "waves_payroll" Then
                    waves_payroll.Enabled = True
                    waves_payroll.DGV_PAYROLL.Focus()
                    ShadowForm2.Close()
                    Me.Close()
                ElseIf meLoadFrom = "SecondarySalesReportForm" Then
                    SecondarySalesReportForm.Enabled = True
                    SecondarySalesReportForm.txtAreaRerpot.Text = "All"
                    SecondarySalesReportForm.txtRoutReport.Focus()
                    Me.Close()
                    ShadowForm2.Close()
                ElseIf meLoadFrom = "modifyTransactionform" Then
                    modTranForm(mTFind).Enabled = True
                    modTranForm(mTFind).txtFiltArea.Text = "All"
                    modTranForm(mTFind).txtFiltRout.Focus()
                    Me.Close()
                    ShadowForm2.Close()
                ElseIf meLoadFrom = "modifyTransactionformReport" Then
                    modTranForm(mTFind).Enabled = True
                    modTranForm(mTFind).txtAreaRerpot.Text = "All"
                    modTranForm(mTFind).txtRoutReport.Focus()
                    Me.Close()
                    ShadowForm2.Close()
                ElseIf meLoadFrom = "DailyMrReportForm" Then
                    DailyMrReportForm.Enabled = True
                    DailyMrReportForm.txtArea.Text = "All"
                    DailyMrReportForm.txtRout.Focus()
                    Me.Close()
                    ShadowForm2.Close()
                ElseIf meLoadFrom = "DailyPartyReportForm" Then
                    DailyPartyReportForm.Enabled = True
                    DailyPartyReportForm.txtArea.Text = "All"
                    DailyPartyReportForm.txtRout.Focus()
                    Me.Close()
                    ShadowForm2.Close()
                ElseIf meLoadFrom = "DailyGroupReportForm" Then
                    DailyGroupReportForm.Enabled = True
                    DailyGroupReportForm.txtArea.Text = "All"
                    DailyGroupReportForm.txtRout.Focus()
                    Me.Close()
                    ShadowForm2.Close()
                ElseIf meLoadFrom = "DailySupplierReportForm" Then
                    DailySupplierReportForm.Enabled = True
                    DailySupplierReportForm.txtArea.Text = "All"
                    DailySupplierReportForm.txtRout.Focus()
                    Me.Close()
                    ShadowForm2.Close()
                ElseIf meLoadFrom = "DailyDayMonthBillWiseReportForm" Then
                    DailyDayMonthBillWiseReportForm.Enabled = True
                    DailyDayMonthBillWiseReportForm.txtAreaRerpot.Text = "All"
                    DailyDayMonthBillWiseReportForm.txtRoutReport.Focus()
                    Me.Close()
                    ShadowForm2.Close()
                ElseIf meLoadFrom = "DailyDiscountStatementForm" Then
                    DailyDiscountStatementForm.Enabled = True
                    DailyDiscountStatementForm.txtAreaRerpot.Text = "All"
                    DailyDiscountStatementForm.txtRoutReport.Focus()
                    Me.Close()
                    ShadowForm2.Close()
                ElseIf meLoadFrom = "SalePurchaseRegisterPrintForm" Then
                    SalePurchaseRegisterPrintForm.Enabled = True
                    SalePurchaseRegisterPrintForm.txtAreaRerpot.Text = "ALL"
                    SalePurchaseRegisterPrintForm.txtRoutReport.Focus()
                    Me.Close()
                    ShadowForm2.Close()
                ElseIf meLoadFrom = "StockSalesAnalysisForm" Then
                    StockSalesAnalysisForm.Enabled = True
                    StockSalesAnalysisForm.txtArea.Text = "ALL"
                    StockSalesAnalysisForm.txtRout.Focus()
                    Me.Close()
                    ShadowForm2.Close()
                ElseIf meLoadFrom = "DailyExciseReportForm" Then
                    DailyExciseReportForm.Enabled = True
                    DailyExciseReportForm.txtArea.Text = "ALL"
                    DailyExciseReportForm.txtRout.Focus()
                    Me.Close()
                    ShadowForm2.Close()
                ElseIf meLoadFrom = "OutStandingForm" Then
                    newOutStandingForm(OutIndex).Enabled = True
                    newOutStandingForm(OutIndex).Shadow("control")
                    newOutStandingForm(OutIndex).txtDateFrom.Focus()
                    Me.Close()
                    ShadowForm2.Close()
                ElseIf meLoadFrom = "DailyListReportForm" Then
                    DailyListReportForm.Enabled = True
                    DailyListReportForm.txtArea.Text = "ALL"
                    DailyListReportForm.txtRout.Focus()
                    Me.Close()
                    ShadowForm2.Close()
                ElseIf meLoadFrom = "transaction" Then
                    ' If the bill-to code box is visible, focus returns there. Otherwise a new
                    ' ledgerform is opened directly for the transaction, with real chosen the same
                    ' way as in selectArea.
                    If (newTranForm(TFindex).txtBillToCode.Visible) Then
                        newTranForm(TFindex).Enabled = True
                        newTranForm(TFindex).txtBillToCode.Focus()
                    Else
                        newTranForm(TFindex).txtBillDate.Enabled = False
                        ' When the transaction type contains PURCHASE, real becomes D31 or All
                        ' depending on Setting.Realcust. The SALE test follows, so a type
                        ' containing both words ends with the SALE value, and a type with neither
                        ' keeps whatever real held before.
                        If InStr(1, transactionType(TFindex), "PURCHASE") <> 0 Then
                            If Setting.Realcust = "Y" Then
                                real = "D31"
                            Else
                                real = "All"
                            End If
                        End If
                        If InStr(1, transactionType(TFindex), "SALE") <> 0 Then
                            If Setting.Realcust = "Y" Then
                                real = "C6"
                            Else
                                real = "All"
                            End If
                        End If
                        ShadowForm.Close()
                        ShadowForm.Show()
                        ' ledIndex is advanced before the new form is stored, so the new
                        ' ledgerform takes the next slot of newLedgerForm and later code that
                        ' reads newLedgerForm(ledIndex) reaches it.
                        ledIndex = ledIndex + 1
                        newLedgerForm(ledIndex) = New ledgerform
                        newLedgerForm(ledIndex).meLoadAs = "transaction"
                        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                        newLedgerForm(ledIndex).saveformload(Trim(real))
                        newLedgerForm(ledIndex).DGV.Focus()
                    End If
                    Me.Close()
                    ShadowForm2.Close()
                ElseIf meLoadFrom = DataImportExportForm.Name Then
                    DataImportExportForm.Enabled = True
                    DataImportExportForm.txtTfPayment.Text = "ALL"
                    DataImportExportForm.txtTfPayment.Focus()
                    Me.Close()
                    ShadowForm2.Close()
                End If
            ElseIf meLoadAs = "led_add_edit" Then
                addledgerform.txtRout.Focus()
                addledgerform.Enabled = True
                Me.Close()
                ShadowForm2.Close()
            ElseIf meLoadAs = "WavesMergeForm_from" Then
                WavesMergeForm.Enabled = True
                WavesMergeForm.txtFrom.Text = ""
                WavesMergeForm.meMergeFrom = ""
                WavesMergeForm.txtFrom.Focus()
                Me.Close()
                ShadowForm2.Close()
            ElseIf meLoadAs = "WavesMergeForm_to" Then
                WavesMergeForm.Enabled = True
                WavesMergeForm.txtTo.Text = ""
                WavesMergeForm.meMergeTo = ""
                WavesMergeForm.txtTo.Focus()
                Me.Close()
                ShadowForm2.Close()
            End If
        End If
        ' F2 and F3 disable the grid while the name panel is open, and txtArea_KeyDown enables it
        ' again when the panel closes.
        If e.KeyCode = Keys.F2 Then
            meAs = "add"
            DGV.Enabled = False
            panelCreateArea.Visible = True
            txtArea.Focus()
        End If
        If e.KeyCode = Keys.F3 AndAlso DGV.CurrentRow IsNot Nothing Then
            meAs = "edit"
            DGV.Enabled = False
            panelCreateArea.Visible = True
            ' The code of the row being renamed is kept in myAreaCode for updateArea, and the
            ' current name is preloaded into txtArea for editing.
            myAreaCode = DGV.Item("code", DGV.CurrentRow.Index).Value
            txtArea.Text = DGV.Item("sname", DGV.CurrentRow.Index).Value
            txtArea.Focus()
        End If
        If e.KeyCode = Keys.Delete AndAlso DGV.CurrentRow IsNot Nothing Then
            myAreaCode = DGV.Item("code", DGV.CurrentRow.Index).Value
            ' Deletion is offered only when CheckOldRecord returns False. A True result shows the
            ' message about ledgers under this area, and nothing is removed.
            If CheckOldRecord("ledgername", "area", myAreaCode, 1) = False Then
                reply = MsgBox("Delete Area", MsgBoxStyle.YesNo)
                If reply = vbYes Then
                    Call DeleteArea()
                    DGV.Enabled = True : DGV.Focus()
                Else
                    DGV.Enabled = True : DGV.Focus()
                End If
            Else
                Call MsgBox("Some Ledgers available under this area!" + vbCrLf + "Can't delete this")
            End If
        End If
        e.Handled = False
    End Sub
    ''' <summary>
    ''' Handles type-ahead search and, in multiselect, the tick keys. Printable characters are
    ''' upper-cased into lblSearch and Backspace drops the last one; after each change the grid is
    ''' rebound to a DataView of myDt filtered on sname.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim myKey As Integer
        myKey = Asc(e.KeyChar)
        ' The listed codes never reach the search text. +, -, * and / are kept out only in
        ' multiselect mode, and space there too while the search text is empty.
        If Not (myKey = 43 And Me.meLoadAs = "multiselect") And Not (myKey = 45 And Me.meLoadAs = "multiselect") And Not (myKey = 42 And Me.meLoadAs = "multiselect") And Not (myKey = 47 And Me.meLoadAs = "multiselect") And Not (myKey = 32 And Me.meLoadAs = "multiselect" And Me.lblSearch.Text.Trim.Length = 0) Then
            ' Enter and Escape never change the search text, since DGV_KeyDown handles those keys.
            If myKey <> 13 And myKey <> 27 Then
                Dim X As Short
                ' Backspace (8) removes one character. On an empty label nothing is removed, but
                ' the filter is still rebuilt, and its like '%%' term matches every row, so the
                ' full list comes back.
                If myKey = 8 Then
                    X = Len(lblSearch.Text)
                    If X > 0 Then
                        lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, X - 1)
                    End If
                Else
                    ' The characters %, ', \, [, # and $ and code 18 are never appended, and the
                    ' same test below also skips the rebuild for them.
                    If (myKey <> 27 And myKey <> 13 And myKey <> 37 And myKey <> 39 And myKey <> 18 And myKey <> 92 And myKey <> 91 And myKey <> 35 And myKey <> 36) Then
                        lblSearch.Text = UCase((lblSearch.Text + Chr(myKey)))
                    End If
                End If
                If (myKey <> 27 And myKey <> 13 And myKey <> 37 And myKey <> 39 And myKey <> 18 And myKey <> 92 And myKey <> 91 And myKey <> 35 And myKey <> 36) Then
                    Dim myStr As String = String.Empty
                    ' With a space in the text, each word becomes its own condition. For NEW TOWN
                    ' the filter is sname like '%NEW%' and sname like '% TOWN%', so every word
                    ' after the first must begin a word in the name; apostrophes are doubled so
                    ' the filter expression stays valid.
                    If InStr(lblSearch.Text, Chr(32)) > 0 Then
                        Try
                            ' The index runs up to the text length, past the number of words. When
                            ' Split has no element left, the index error is caught and the
                            ' conditions built so far are kept; NEW TOWN, for example, stops at i
                            ' = 2 with two conditions.
                            For i = 0 To Len(lblSearch.Text)
                                Dim SW As String = Replace(Split(lblSearch.Text, Chr(32))(i), "'", "''")
                                If i = 0 Then
                                    myStr = (myStr & " and (sname like '%" & SW & "%') ")
                                Else
                                    myStr = (myStr & " and (sname like '% " & SW & "%') ")
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    Else
                        myStr = (" AND (sname like '%" & Replace(UCase(lblSearch.Text), "'", "''") & "%') ")
                    End If
                    ' sname<>'' drops rows with an empty name, and the view is sorted by sname.
                    ' The view's rows are myDt's rows, so ticks set through it are stored in myDt.
                    Dim dv As New DataView(myDt, "sname<>'' " & myStr, "sname", DataViewRowState.CurrentRows)
                    ' When nothing matches, the grid keeps its previous view and MessageForm
                    ' reports the search text. The typed character stays in lblSearch, so the next
                    ' Backspace removes it.
                    If dv.Count > 0 Then
                        DGV.DataSource = dv
                    Else
                        MessageForm.meLoadFrom = Me
                        MessageForm.meFocusTo = DGV
                        MessageForm.msg1 = "Sorry !"
                        MessageForm.msg2 = Trim(lblSearch.Text)
                        MessageForm.msg3 = "Not found"
                        MessageForm.Show()
                        X = Len(lblSearch.Text)
                    End If
                End If
            End If
        End If
        ' The tick keys act on the current row. + ticks, - unticks and space toggles (only while
        ' the search is empty), and each then moves to the next row's check cell unless it is on
        ' the last row.
        If Me.meLoadAs = "multiselect" Then
            If myKey = 43 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If myKey = 45 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If myKey = 32 And Me.lblSearch.Text.Trim.Length = 0 Then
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
            ' * and / walk DGV.Rows, which under a search filter holds only the matching rows, so
            ' areas hidden by the filter keep their ticks. * leaves the handler at once, while /
            ' falls through to its end.
            If myKey = 42 Then
                For r = 0 To DGV.Rows.Count - 1
                    DGV.Rows(r).Cells("check").Value = True
                Next
                Exit Sub
            ElseIf myKey = 47 Then
                For r = 0 To DGV.Rows.Count - 1
                    DGV.Rows(r).Cells("check").Value = False
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prefix search over the grid. The first row whose sname starts with the trimmed search text
    ''' becomes current and is scrolled into view, and every matching row gets the selected
    ''' foreground color.
    ''' </summary>
    Sub DirectSerch()
        Dim id, searchLen As Short
        X = Len(Trim(lblSearch.Text))
        For I = 0 To DGV.Rows.Count - 1
            If Microsoft.VisualBasic.Left(DGV.Item("sname", I).Value, X) = Trim(lblSearch.Text) And id = 0 Then
                DGV.Rows.Item(I).Selected = True
                DGV.CurrentCell = DGV.Rows.Item(I).Cells("sname")
                ' The match is scrolled to sit seven rows below the top when possible: a match at
                ' row 12 shows row 5 first, while a match in rows 0 to 7 leaves the grid at the
                ' top.
                DGV.FirstDisplayedScrollingRowIndex = IIf((I > 7), I - 7, 0)
                DGV.Rows.Item(I).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                id = 1
            End If
            If Microsoft.VisualBasic.Left(DGV.Item("sname", I).Value, X) = Trim(lblSearch.Text) And X > 0 Then
                DGV.Rows.Item(I).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
            End If
        Next
        ' When a non-empty search finds nothing, a message is shown and the last character is
        ' taken off the search text.
        If id <> 1 And X > 0 Then
            MsgBox("Eh ! " + Trim(lblSearch.Text) + " Not found", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Not Found")
            searchLen = Len(lblSearch.Text)
            If searchLen > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, searchLen - 1)
        End If
    End Sub
    ''' <summary>
    ''' Enter saves the panel's name as a new or renamed area, then hides the panel and reloads the
    ''' list; Escape closes the panel without saving. Both clear txtArea and give the grid back its
    ''' focus.
    ''' </summary>
    Private Sub txtArea_KeyDown(sender As Object, e As KeyEventArgs) Handles txtArea.KeyDown
        If e.KeyCode = Keys.Enter Then
            If meAs = "add" Then
                Call addArea()
            ElseIf meAs = "edit" Then
                Call updateArea()
            End If
            panelCreateArea.Visible = False
            txtArea.Text = ""
            ' Reloading rebuilds myDt, so the search filter is dropped and ticks come back only
            ' from MyLedgerFilterClass.AreaCodeList; ticks made since the list opened are not
            ' kept.
            Call Load_Area()
            DGV.Enabled = True
            DGV.Focus()
        End If
        If e.KeyCode = Keys.Escape Then
            panelCreateArea.Visible = False
            txtArea.Text = ""
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Inserts txtArea's text as a new AREA row. The code is one more than the highest numeric
    ''' code, unless the srno 1 row of slipno holds an area value above 200, in which case that
    ''' value plus one is used.
    ''' </summary>
    Sub addArea()
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim q As String = String.Empty
        ' The numeric sort is written per database: cast(code as int) when DataFrom is "server",
        ' and val(code) otherwise. Sorting by number matters: with codes 2, 9 and 10 a text sort
        ' would return 9, whereas the numeric sort returns 10 and the new code becomes 11.
        If DataFrom = "server" Then
            q = "select top 1 code from supportall where sgcode='AREA' order by cast(code as int) desc"
        Else
            q = "select top 1 code from supportall where sgcode='AREA' order by val(code) desc"
        End If
        Dim da As New OleDb.OleDbDataAdapter(q, cn)
        Dim ds As New DataSet
        da.Fill(ds, "area")
        If ds.Tables("area").Rows.Count > 0 Then
            myAreaCode = Val((ds.Tables("area").Rows(0).Item("code").ToString)) + 1
        Else
            ' With no AREA rows yet, the first code is 2.
            myAreaCode = "2"
        End If
        Try
            ' Any nonzero area value in slipno is reset to 0 here, whether or not it was used, so
            ' a stored value serves at most one insert. Errors in this block are ignored and the
            ' code from the step above stands; a stored 250 gives code 251, while a stored 150 is
            ' only cleared.
            q = "select area from slipno where srno=1 and area<>'0' "
            da = New OleDb.OleDbDataAdapter(q, cn)
            ds = New DataSet
            da.Fill(ds, "slipno")
            If ds.Tables("slipno").Rows.Count > 0 Then
                If Val(ds.Tables("slipno").Rows(0).Item("area") & String.Empty) > 200 Then
                    myAreaCode = Val(ds.Tables("slipno").Rows(0).Item("area") & String.Empty) + 1
                    Dim cmd1 As New OleDbCommand
                    cmd1.Connection = cn
                    cmd1.CommandText = "update slipno set area=? where srno=1 "
                    cmd1.Parameters.AddWithValue("@a", "0")
                    cmd1.ExecuteNonQuery()
                Else
                    Dim cmd1 As New OleDbCommand
                    cmd1.Connection = cn
                    cmd1.CommandText = "update slipno set area=? where srno=1 "
                    cmd1.Parameters.AddWithValue("@a", "0")
                    cmd1.ExecuteNonQuery()
                End If
            End If
        Catch ex As Exception

        End Try
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        ' sname and parnam receive the same text, and syncs is N, as in updateArea.
        cmd.CommandText = "insert into supportall(code,sname,parnam,sgcode,syncs) values(?,?,?,?,?)"
        cmd.Parameters.AddWithValue("@code", myAreaCode)
        cmd.Parameters.AddWithValue("@sname", txtArea.Text)
        cmd.Parameters.AddWithValue("@parnam", txtArea.Text)
        cmd.Parameters.AddWithValue("@sgcode", "AREA")
        cmd.Parameters.AddWithValue("@syncs", "N")
        cmd.ExecuteNonQuery()
        cn.Close()
    End Sub
    ''' <summary>
    ''' Renames the area whose code is in myAreaCode. It keeps parnam equal to sname, so the order
    ''' in Load_Area follows the new name, and sets syncs back to N.
    ''' </summary>
    Sub updateArea()
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "update supportall set sname=?,parnam=?,syncs=? where sgcode='AREA' and code=?"
        cmd.Parameters.AddWithValue("@sname", txtArea.Text)
        cmd.Parameters.AddWithValue("@parnam", txtArea.Text)
        cmd.Parameters.AddWithValue("@syncs", "N")
        cmd.Parameters.AddWithValue("@code", myAreaCode)
        cmd.ExecuteNonQuery()
        cn.Close()
    End Sub
    ''' <summary>
    ''' Collects the ticked area codes, looks up the ledgers in those areas, and passes one of the
    ''' two lists to the calling form named in meLoadFrom.
    ''' </summary>
    Private Sub selectArea()
        Dim myLedId As String = String.Empty
        Dim myAreaCodeList As String = String.Empty
        ' Only rows in the grid's current view are scanned, so a ticked area hidden by the search
        ' filter is not included. After the trailing comma is cut, the result looks like '3','7'.
        For s As Integer = 0 To DGV.Rows.Count - 1
            If Not DGV.Item("check", s).Value Is Nothing Then
                If DGV.Item("check", s).Value = True Then
                    myAreaCodeList = myAreaCodeList & "'" & DGV.Item("code", s).Value & "',"
                End If
            End If
        Next
        If myAreaCodeList.Length > 0 Then
            myAreaCodeList = Mid(myAreaCodeList, 1, Len(myAreaCodeList) - 1)
        Else
            ' With nothing ticked, the current row's area alone is used.
            myAreaCodeList = "'" & DGV.Item("code", DGV.CurrentRow.Index).Value & "'"
        End If
        If myAreaCodeList.Length > 0 Then
            Dim cn1 = New OleDb.OleDbConnection
            cn1.ConnectionString = connectionString
            cn1.Open()
            ' The id of every ledger whose area is in the list is joined the same way, e.g.
            ' '101','102'.
            Dim q As String = "select id from ledgername where area in (" + myAreaCodeList + ") "
            Dim da = New OleDb.OleDbDataAdapter(q, cn1)
            Dim ds = New DataSet
            da.Fill(ds, "id")
            cn1.Close()
            ' When no ledger uses the chosen areas, myLedId is '', so callers given myLedId
            ' match no ledger.
            If ds.Tables("id").Rows.Count > 0 Then
                myLedId = ""
                For Each ro As DataRow In ds.Tables("id").Rows
                    myLedId = myLedId + "'" & ro.Item("id") & "',"
                Next
                If myLedId.Length > 0 Then
                    myLedId = Mid(myLedId, 1, Len(myLedId) - 1)
                Else
                    myLedId = "''"
                End If
            Else
                myLedId = "''"
            End If
        End If
        ' transaction, ledgerform and DailyListReportForm receive the area codes; every other
        ' caller named here receives the ledger ids in myLedId.
        If Me.meLoadFrom = "transaction" Then
            newTranForm(TFindex).myBillToAreaCodeList = myAreaCodeList
            If newTranForm(TFindex).txtBillToCode.Visible Then
                newTranForm(TFindex).Enabled = True
                newTranForm(TFindex).txtBillToCode.Focus()
            Else
                newTranForm(TFindex).txtBillDate.Enabled = False
                If InStr(1, transactionType(TFindex), "PURCHASE") <> 0 Then
                    If Setting.Realcust = "Y" Then
                        real = "D31"
                    Else
                        real = "All"
                    End If
                End If
                If InStr(1, transactionType(TFindex), "SALE") <> 0 Then
                    If Setting.Realcust = "Y" Then
                        real = "C6"
                    Else
                        real = "All"
                    End If
                End If
                ShadowForm.Close()
                ShadowForm.Show()
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                ' The chosen codes are stored in the shared AreaCodeList before saveformload is
                ' called on the new form. Load_Area also reads this list to pre-tick rows the next
                ' time the list opens.
                MyLedgerFilterClass.AreaCodeList = newTranForm(TFindex).myBillToAreaCodeList
                newLedgerForm(ledIndex).meLoadAs = "transaction"
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
            End If
            Me.Close() : ShadowForm2.Close()
        ElseIf meLoadFrom = "ledgerform" Then
            newLedgerForm(ledIndex).Enabled = True
            MyLedgerFilterClass.AreaCodeList = myAreaCodeList
            newLedgerForm(ledIndex).saveformload(newLedgerForm(ledIndex).myReal)
            newLedgerForm(ledIndex).DGV.Enabled = True
            newLedgerForm(ledIndex).DGV.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom = "waves_payroll" Then
            ' waves_payroll, OutStandingForm, AllLedgerFormNew and ledgerform reload at once with
            ' the new list. The report forms only store it and move focus to their next filter
            ' box.
            waves_payroll.Enabled = True
            waves_payroll.MyAreaList = myLedId
            waves_payroll.Load_DGV_Payroll()
            waves_payroll.DGV_PAYROLL.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom = "modifyTransactionform" Then
            modTranForm(mTFind).Enabled = True
            modTranForm(mTFind).myAreaCodeList = myLedId
            modTranForm(mTFind).txtFiltRout.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom = "Entrybookform" Then
            Entrybookform.Enabled = True
            Entrybookform.AreaList = myLedId
            Entrybookform.txtFiltRout.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom = "modifyTransactionformReport" Then
            modTranForm(mTFind).Enabled = True
            modTranForm(mTFind).myAreaCodeListReport = myLedId
            modTranForm(mTFind).txtRoutReport.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom = "DailyMrReportForm" Then
            DailyMrReportForm.Enabled = True
            DailyMrReportForm.myAreaCodeList = myLedId
            DailyMrReportForm.txtRout.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom = "DailyPartyReportForm" Then
            DailyPartyReportForm.Enabled = True
            DailyPartyReportForm.myAreaCodeList = myLedId
            DailyPartyReportForm.txtRout.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom = "DailyGroupReportForm" Then
            DailyGroupReportForm.Enabled = True
            DailyGroupReportForm.myAreaCodeList = myLedId
            DailyGroupReportForm.txtRout.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom = "DailySupplierReportForm" Then
            DailySupplierReportForm.Enabled = True
            DailySupplierReportForm.myAreaCodeList = myLedId
            DailySupplierReportForm.txtRout.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom = "DailyDayMonthBillWiseReportForm" Then
            DailyDayMonthBillWiseReportForm.Enabled = True
            DailyDayMonthBillWiseReportForm.myAreaCodeList = myLedId
            DailyDayMonthBillWiseReportForm.txtRoutReport.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom = "DailyDiscountStatementForm" Then
            DailyDiscountStatementForm.Enabled = True
            DailyDiscountStatementForm.myAreaCodeList = myLedId
            DailyDiscountStatementForm.txtRoutReport.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom = "SalePurchaseRegisterPrintForm" Then
            SalePurchaseRegisterPrintForm.Enabled = True
            SalePurchaseRegisterPrintForm.myAreaCodeList = myLedId
            SalePurchaseRegisterPrintForm.txtRoutReport.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom = "StockSalesAnalysisForm" Then
            StockSalesAnalysisForm.Enabled = True
            StockSalesAnalysisForm.myAreaCodeList = myLedId
            StockSalesAnalysisForm.txtRout.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom = "DailyExciseReportForm" Then
            DailyExciseReportForm.Enabled = True
            DailyExciseReportForm.myAreaCodeList = myLedId
            DailyExciseReportForm.txtRout.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom = "OutStandingForm" Then
            newOutStandingForm(OutIndex).Enabled = True
            newOutStandingForm(OutIndex).myAreaCodeList = myLedId
            newOutStandingForm(OutIndex).Fill()
            newOutStandingForm(OutIndex).DGV.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom = "DailyListReportForm" Then
            DailyListReportForm.Enabled = True
            DailyListReportForm.myAreaCodeList = myAreaCodeList
            DailyListReportForm.txtRout.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom = "SecondarySalesReportForm" Then
            SecondarySalesReportForm.Enabled = True
            SecondarySalesReportForm.myAreaCodeList = myLedId
            SecondarySalesReportForm.txtRoutReport.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meLoadFrom = "AllLedgerFormNew" Then
            newAllLedgerForm(alIndex).Enabled = True
            newAllLedgerForm(alIndex).myAreaCodeList = myLedId
            newAllLedgerForm(alIndex).updateAlllist()
            newAllLedgerForm(alIndex).DGV.Enabled = True
            newAllLedgerForm(alIndex).DGV.Focus()
            ShadowForm2.Close()
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Sets anychangeindata, deletes the AREA row whose code is in myAreaCode, then reloads the
    ''' list. DGV_KeyDown calls it only after CheckOldRecord returned False and the user confirmed.
    ''' </summary>
    Sub DeleteArea()
        anychangeindata = "Yes"
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim myQ = "delete from Supportall where sgcode='AREA' and code=? "
        Dim cmd = New OleDb.OleDbCommand(myQ, cn)
        cmd.Parameters.AddWithValue("@code", myAreaCode)
        cmd.ExecuteNonQuery()
        cn.Close() : Call Load_Area()
    End Sub

End Class
