' A city picker window. On load it sizes and colours itself, then fills its grid with the distinct
' non-empty cities from the ledgername table, and the user can jump to a city by typing its first
' letters. meLoadAs picks the behaviour. In "multiselect" mode a check column is added, keys tick
' rows, and Enter turns the ticked cities into a quoted list of ledger ids for the form named in
' meLoadFrom. In "addledgerform" or "newadmissionform" mode, Enter copies the current city into
' that form's txtCity. meLoadAs must be set before Load runs, because Load_Station reads it when
' building columns.
Imports VB = Microsoft.VisualBasic

Public Class StationForm
    ''' <summary>
    ''' Mode selector compared against "multiselect", "addledgerform" and "newadmissionform"; with
    ''' any other value Enter and Escape only let the grid's own key handling run.
    ''' </summary>
    Public meLoadAs As String
    Public meCallTo As Form
    Public meFocusTo As Object
    ''' <summary>
    ''' Names the calling form in multiselect mode; compared with literal names or with
    ''' OpticalJobListForm.Name and DataImportExportForm.Name to decide which form receives the
    ''' result or the reset.
    ''' </summary>
    Public meLoadFrom As String
    Dim MyledgerName As String
    Dim MyLedgerId As String
    Dim MyLedgerOrdno As String
    Dim colorMybaseBack As Color
    Dim colorMybaseFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color
    Dim myReal As String
    Dim meAs As String
    Dim myAreaCode As String
    ''' <summary>
    ''' Built by selectStation: it first holds quoted city names for the id query, then is rebuilt
    ''' as quoted ledger ids before being handed to the caller.
    ''' </summary>
    Dim CityList As String = String.Empty
    Public PrevSelectedCityList As String = String.Empty
    Public Sub New()
        InitializeComponent()
        ' The picker opens as an MDI child of MainMdi, which affects the MDI child count Align
        ' uses to pick colours.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    ''' <summary>
    ''' Align must run first, because Load_Station uses Me.BackColor, the colour fields and
    ''' DGV.Width, which Align sets.
    ''' </summary>
    Private Sub StationForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Align()
        Load_Station()
    End Sub
    Public Sub Align()
        Try
            ' The palette follows how many MDI children are open: 0 gives Window1 and so on up to
            ' 6 for Window7; at 7 or more no palette call is made and the colour globals read
            ' below keep whatever values they already had.
            Dim covalue As Integer = Application.OpenForms.Cast(Of Form).Count(Function(openForm) openForm.IsMdiChild)
            If covalue = 0 Then
                Load_Color_From_ColorMenu(ColorMenu.Window1)
            ElseIf covalue = 1 Then
                Load_Color_From_ColorMenu(ColorMenu.Window2)
            ElseIf covalue = 2 Then
                Load_Color_From_ColorMenu(ColorMenu.Window3)
            ElseIf covalue = 3 Then
                Load_Color_From_ColorMenu(ColorMenu.Window4)
            ElseIf covalue = 4 Then
                Load_Color_From_ColorMenu(ColorMenu.Window5)
            ElseIf covalue = 5 Then
                Load_Color_From_ColorMenu(ColorMenu.Window6)
            ElseIf covalue = 6 Then
                Load_Color_From_ColorMenu(ColorMenu.Window7)
            End If
            ' The global colours are copied into this form's fields so the search and highlight
            ' code later uses the palette chosen here.
            colorMybaseBack = ColorFormBack
            colorMybaseFore = ColorTextFore
            colorMybaseSelectedBack = ColorSelectedBack
            colorMybaseSelectedFore = ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
            ' ===================================================

            Me.Width = 350
            Me.Height = 380
            ' Right-aligns the window inside the main area, 65 pixels in from the edge: with
            ' mainwidth 1366, Left = 1366 - 350 - 65 = 951.
            Me.Left = mainwidth - Me.Width - 15 - 50
            Me.Top = 40
            ' =============================================

            Me.BackColor = colorMybaseBack
            lblTitle.Left = -2
            ' The title starts at -2 and is 20 pixels wider than the form, so its edges stay
            ' hidden past the borders.
            lblTitle.Width = Me.Width + 20
            lblTitle.Top = -1
            lblTitle.Text = "CITY LIST"
            panelMain.Left = 0
            ' The panel starts one pixel above the title's bottom edge and takes the rest of the
            ' form's height.
            panelMain.Top = lblTitle.Height - 1
            panelMain.Width = Me.Width
            panelMain.Height = Me.Height - panelMain.Top

            'DataGrid
            DGV.Left = 5
            DGV.Top = 5
            DGV.Width = Me.Width - 10
            ' The height is floored to a whole number of 28-pixel rows, matching the row template
            ' height set in Load_Station. For a 350-pixel panel: (350 - 40) / 28 = 11.07, Int
            ' gives 11, so the grid is 308 pixels tall and shows no partial row.
            DGV.Height = Int((panelMain.Height - 40) / 28) * 28


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Load_Station()
        ' Created outside the Try so the Finally block can dispose it whether or not opening or
        ' filling fails.
        Dim Passcn As New OleDb.OleDbConnection
        Try

            Dim DB_UploadAdapter As OleDb.OleDbDataAdapter
            Dim DB_UploadTable As DataSet
            Passcn.ConnectionString = connectionString
            Passcn.Open()
            ' Styles the grid with this window's colours from Align before any data is bound.
            FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, Setting.FontLedger, colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 7)

            ' GROUP BY yields one row per distinct non-empty city in alphabetical order; the
            ' resulting column is named "city", which every later lookup depends on.
            Dim Strsql3 As String = "select city from ledgername where city<>'' group by city order by city"

            DB_UploadAdapter = New OleDb.OleDbDataAdapter(Strsql3, Passcn)
            DB_UploadTable = New DataSet
            DB_UploadAdapter.Fill(DB_UploadTable, "city")

            ' The connection is closed right after Fill; the grid binds to the in-memory table,
            ' not to a live reader.
            Passcn.Close()
            ' When no ledger has a city, the grid stays unbound, no columns are set up, and no row
            ' gets focus.
            If DB_UploadTable.Tables("city").Rows.Count > 0 Then
                DGV.DataSource = DB_UploadTable.Tables("city")
                ' Every bound column is hidden first, and then only city (plus check in
                ' multiselect) is shown again below.
                For c = 0 To DGV.ColumnCount - 1
                    DGV.Columns(c).Visible = False
                Next
                DGV.RowTemplate.Height = 28
                If meLoadAs = "multiselect" Then
                    ' The check column is unbound and added only in multiselect mode, so the code
                    ' that reads or writes "check" is reached only in that mode.
                    Dim MyCheck As New DataGridViewCheckBoxColumn
                    MyCheck.Name = "check"
                    DGV.Columns.Add(MyCheck)
                    DGV.Columns("check").Visible = True
                    DGV.Columns("check").DisplayIndex = 0
                    DGV.Columns("check").Width = 50
                    DGV.Columns("city").DisplayIndex = 1
                    ' The two columns together fill the grid width: 50 pixels for the tick box and
                    ' the rest for the city.
                    DGV.Columns("city").Width = DGV.Width - 50
                Else
                    DGV.Columns("city").DisplayIndex = 0
                    DGV.Columns("city").Width = DGV.Width
                End If
                DGV.Columns("city").Visible = True
                DGV.Columns("city").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' Starts on the first city so Enter and the tick keys always have a current row
                ' right after loading.
                DGV.CurrentCell = DGV.Rows(0).Cells("city")
                DGV.Focus()

            End If
            '==========================================================
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Passcn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Only Enter and Escape are handled here; typed characters for searching and ticking are
    ''' handled in DGV_KeyPress.
    ''' </summary>
    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles DGV.KeyDown
        '13
        Select Case e.KeyCode

            Case Keys.Enter
                If DGV.Rows.Count > 0 Then
                    If meLoadAs = "multiselect" Then
                        ' In multiselect mode, selectStation builds the result, passes it to the
                        ' caller and closes the picker.
                        selectStation()
                    ElseIf meLoadAs = "addledgerform" Then
                        addledgerform.Enabled = True
                        ' DGV(column, row) reads the current row's city; it overwrites the
                        ' caller's txtCity before focus returns there.
                        addledgerform.txtCity.Text = DGV("city", DGV.CurrentRow.Index).Value
                        addledgerform.txtCity.Focus()
                        ' Both the picker and the ShadowForm3 overlay are closed so the caller
                        ' becomes usable again.
                        Me.Close() : ShadowForm3.Close()
                    ElseIf meLoadAs = "newadmissionform" Then
                        ' stdIndex chooses which admission window in the newStudAdmForm array
                        ' receives the city.
                        newStudAdmForm(stdIndex).Enabled = True
                        newStudAdmForm(stdIndex).txtCity.Text = DGV("city", DGV.CurrentRow.Index).Value
                        newStudAdmForm(stdIndex).txtCity.Focus()
                        Me.Close() : ShadowForm3.Close()
                    End If
                End If
            Case Keys.Escape
                ' In multiselect mode, Escape builds no list. It resets the caller's city filter
                ' to "All" or "ALL" and empties the caller's code list where that caller has one,
                ' then returns focus to a field on that form.
                If meLoadAs = "multiselect" Then
                    If meLoadFrom = "modifyTransactionform" Then
                        modTranForm(mTFind).Enabled = True
                        modTranForm(mTFind).txtFiltCity.Text = "All"
                        modTranForm(mTFind).txtFiltArea.Focus()

                        Me.Close() : ShadowForm3.Close()
                    ElseIf meLoadFrom = "Entrybookform" Then
                        Entrybookform.Enabled = True
                        Entrybookform.CityList = String.Empty
                        Entrybookform.txtFiltCity.Text = "All"
                        Entrybookform.txtFiltArea.Focus()
                        Me.Close() : ShadowForm3.Close()
                    ElseIf meLoadFrom = "waves_payroll" Then

                        waves_payroll.Enabled = True
                        waves_payroll.MyCityList = String.Empty
                        waves_payroll.DGV_PAYROLL.Focus()

                        Me.Close() : ShadowForm3.Close()
                    ElseIf meLoadFrom = "modifyTransactionformReport" Then
                        modTranForm(mTFind).Enabled = True
                        modTranForm(mTFind).txtCityReport.Text = "All"
                        modTranForm(mTFind).txtAreaRerpot.Focus()
                        Me.Close() : ShadowForm3.Close()
                    ElseIf meLoadFrom = "DailyDayMonthBillWiseReportForm" Then
                        DailyDayMonthBillWiseReportForm.Enabled = True
                        DailyDayMonthBillWiseReportForm.txtCityReport.Text = "All"
                        DailyDayMonthBillWiseReportForm.txtAreaRerpot.Focus()
                        Me.Close() : ShadowForm3.Close()
                    ElseIf meLoadFrom = "DailyDiscountStatementForm" Then
                        DailyDiscountStatementForm.Enabled = True
                        DailyDiscountStatementForm.txtCityReport.Text = "All"
                        DailyDiscountStatementForm.txtAreaRerpot.Focus()
                        Me.Close() : ShadowForm3.Close()
                    ElseIf meLoadFrom = "SalePurchaseRegisterPrintForm" Then
                        SalePurchaseRegisterPrintForm.Enabled = True
                        SalePurchaseRegisterPrintForm.txtCityReport.Text = "ALL"
                        SalePurchaseRegisterPrintForm.txtAreaRerpot.Focus()
                        Me.Close() : ShadowForm3.Close()
                    ElseIf meLoadFrom = "StockSalesAnalysisForm" Then
                        StockSalesAnalysisForm.Enabled = True
                        StockSalesAnalysisForm.txtCity.Text = "ALL"
                        StockSalesAnalysisForm.txtMr.Focus()
                        Me.Close() : ShadowForm3.Close()
                    ElseIf meLoadFrom = "DailyExciseReportForm" Then
                        DailyExciseReportForm.Enabled = True
                        DailyExciseReportForm.txtCity.Text = "ALL"
                        DailyExciseReportForm.txtMr.Focus()
                        Me.Close() : ShadowForm3.Close()
                    ElseIf meLoadFrom = "DailyListReportForm" Then
                        DailyListReportForm.Enabled = True
                        DailyListReportForm.txtStation.Text = "ALL"
                        DailyListReportForm.txtMr.Focus()
                        Me.Close() : ShadowForm3.Close()
                    ElseIf meLoadFrom = "AllLedgerFormNew" Then
                        newAllLedgerForm(alIndex).Enabled = True
                        ' The picker is closed before updateAlllist runs, so the ledger list
                        ' reloads with the emptied filter after this window is gone.
                        Me.Close() : ShadowForm3.Close()
                        newAllLedgerForm(alIndex).myCityCodeList = String.Empty
                        newAllLedgerForm(alIndex).updateAlllist()
                        newAllLedgerForm(alIndex).DGV.Enabled = True
                        newAllLedgerForm(alIndex).DGV.Focus()
                    ElseIf meLoadFrom = "ledgerform" Then
                        newLedgerForm(ledIndex).Enabled = True
                        ' For the ledger form, the filter is kept in
                        ' MyLedgerFilterClass.CityCodeList rather than on the form, and
                        ' saveformload reloads the form using its own myReal value.
                        MyLedgerFilterClass.CityCodeList = String.Empty
                        ShadowForm3.Close()
                        Me.Close()
                        newLedgerForm(ledIndex).saveformload(newLedgerForm(ledIndex).myReal)
                        newLedgerForm(ledIndex).DGV.Enabled = True
                        newLedgerForm(ledIndex).DGV.Focus()
                    ElseIf meLoadFrom = "SecondarySalesReportForm" Then
                        SecondarySalesReportForm.Enabled = True
                        SecondarySalesReportForm.myCityCodeList = String.Empty
                        SecondarySalesReportForm.txtCityReport.Text = "All"
                        SecondarySalesReportForm.txtAreaRerpot.Focus()
                        ShadowForm3.Close()
                        Me.Close()
                    ElseIf meLoadFrom = "LedgerLabelPrntForm" Then
                        LedgerLabelPrntForm.Enabled = True
                        LedgerLabelPrntForm.myStationCodeList = String.Empty
                        ShadowForm3.Close()
                        Me.Close()
                        ' The label form reloads its items with the station list emptied.
                        LedgerLabelPrntForm.loadItems()
                        LedgerLabelPrntForm.DGV.Focus()
                    ElseIf meLoadFrom = OpticalJobListForm.Name Then
                        OpticalJobListForm.Enabled = True
                        OpticalJobListForm.myRepCityCodeList = String.Empty
                        OpticalJobListForm.txtCityReport.Text = "All"
                        OpticalJobListForm.txtCityReport.Focus()
                        ShadowForm3.Close()
                        Me.Close()
                    ElseIf meLoadFrom = DataImportExportForm.Name Then

                        DataImportExportForm.Enabled = True
                        DataImportExportForm.myCityCodeList = String.Empty
                        DataImportExportForm.txtTfReceipt.Text = "ALL"
                        DataImportExportForm.txtTfReceipt.Focus()
                        ShadowForm3.Close()
                        Me.Close()

                    End If
                ElseIf meLoadAs = "addledgerform" Then
                    ' Outside multiselect mode, Escape returns focus without changing the caller's
                    ' txtCity.
                    addledgerform.Enabled = True
                    addledgerform.txtCity.Focus()
                    Me.Close() : ShadowForm3.Close()
                ElseIf meLoadAs = "newadmissionform" Then
                    newStudAdmForm(stdIndex).Enabled = True
                    newStudAdmForm(stdIndex).txtCity.Focus()
                    Me.Close() : ShadowForm3.Close()
                End If

        End Select

        ' Leaves Handled false so the grid's own key processing still runs after this handler.
        e.Handled = False
    End Sub

    ''' <summary>
    ''' Builds a type-to-search prefix in lblSearch, and in multiselect mode treats + - * / and
    ''' space as tick keys instead of search text.
    ''' </summary>
    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim key_code As Integer = Asc(e.KeyChar)
        Dim found As Integer

        ' VB's And binds tighter than Or, so each pair is tested as a unit. Only in multiselect
        ' mode do these five ASCII codes (+, -, *, /, space) skip the search; in the other modes
        ' they are typed into the search text like any other character.
        If Not (key_code = 43 And meLoadAs = "multiselect" Or
                key_code = 45 And meLoadAs = "multiselect" Or
                key_code = 42 And meLoadAs = "multiselect" Or
                key_code = 47 And meLoadAs = "multiselect" Or
                key_code = 32 And meLoadAs = "multiselect") Then

            ' Enter and Escape are left to DGV_KeyDown and never change the search text.
            If key_code <> 13 And key_code <> 27 Then

                Dim Search_len As Integer
                Dim txtLen As Short

                'if del key is pressed...
                If key_code = 8 Then
                    txtLen = Len(lblSearch.Text)
                    If txtLen > 0 Then
                        lblSearch.Text = VB.Left(lblSearch.Text, txtLen - 1)
                    End If
                ElseIf key_code = 27 Or key_code = 13 Or key_code = 18 Then
                Else 'Enter the Search text to the Search label
                    ' The search text is upper-cased, and the comparisons below use the raw city
                    ' values, so a row matches only if its leading characters equal this
                    ' upper-cased text.
                    lblSearch.Text = UCase(lblSearch.Text & Chr(key_code))
                End If

                ' The first pass restores the normal text colour on rows that no longer match, so
                ' highlights from a longer earlier prefix are cleared.
                For r As Integer = 0 To DGV.Rows.Count - 1
                    Search_len = Len(Trim(lblSearch.Text))
                    If Not (Microsoft.VisualBasic.Left(DGV("city", r).Value, Search_len) = Trim(lblSearch.Text) And Search_len > 0) Then
                        DGV.Rows(r).DefaultCellStyle.ForeColor = CType(colorMybaseFore, Color)
                    End If
                Next

                If key_code <> 27 And key_code <> 13 And key_code <> 18 Then
                    Search_len = Len(Trim(lblSearch.Text))
                    For R As Integer = 0 To DGV.Rows.Count - 1
                        ' The first matching row becomes current and is scrolled to the eighth
                        ' visible line: a match at R = 20 sets the first displayed row to 13, and
                        ' matches at row 7 or above scroll to the top. When the search text is
                        ' empty, Left with length 0 matches row 0, so Backspace to empty jumps
                        ' back to the first city.
                        If Microsoft.VisualBasic.Left(DGV("city", R).Value, Search_len) = Trim(lblSearch.Text) And found = 0 Then
                            DGV.Rows(R).Selected = True
                            DGV.CurrentCell = DGV.Rows(R).Cells("city")
                            DGV.FirstDisplayedScrollingRowIndex = IIf(R > 7, R - 7, 0)
                            DGV.Rows(R).DefaultCellStyle.ForeColor = CType(ColorMybaseSelectedForeDGV, Color)
                            found = 1
                        End If
                        ' Every row whose prefix matches a non-empty search text is also painted
                        ' in the highlight colour, not just the first.
                        If Microsoft.VisualBasic.Left(DGV("city", R).Value, Search_len) = Trim(lblSearch.Text) And Search_len > 0 Then
                            DGV.Rows(R).DefaultCellStyle.ForeColor = CType(ColorMybaseSelectedForeDGV, Color)
                        End If
                    Next
                    ' When nothing matches, a message is shown and the last typed character is
                    ' removed, so the search text stays at the longest prefix that matched: if
                    ' "PUN" matches and "X" is typed, "PUNX" fails and the text goes back to
                    ' "PUN".
                    If found <> 1 And Search_len > 0 Then
                        MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                        txtLen = Len(lblSearch.Text)
                        If txtLen > 0 Then
                            lblSearch.Text = VB.Left(lblSearch.Text, txtLen - 1)
                        End If
                    End If
                End If
            End If
        End If
        ' Tick keys: + ticks the current row and - unticks it, space toggles it, and each of these
        ' moves down one row unless already on the last row. * ticks every row and / clears every
        ' row.
        If meLoadAs = "multiselect" Then
            If key_code = 43 Then
                DGV("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If key_code = 45 Then
                DGV("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If key_code = 32 Then
                ' A check cell that was never set holds Nothing, which compares as False here, so
                ' the first space press on such a row ticks it.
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
            If key_code = 42 Then
                For r As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(r).Cells("check").Value = True
                Next
            ElseIf key_code = 47 Then
                For r As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(r).Cells("check").Value = False
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Repeats the prefix search and highlighting from DGV_KeyPress using the current lblSearch
    ''' text, without changing that text except to remove the last character when nothing matches; X
    ''' is not declared in this class, so the prefix length is stored in a variable outside it.
    ''' </summary>
    Sub DirectSerch()
        'based On the Key Press event ..

        Dim txtLen As Short
        Dim found As Short

        X = Len(Trim(lblSearch.Text))
        For r As Integer = 0 To DGV.Rows.Count - 1
            If Microsoft.VisualBasic.Left(DGV("city", r).Value, X) = Trim(lblSearch.Text) And found = 0 Then
                DGV.Rows(r).Selected = True
                DGV.CurrentCell = DGV.Rows(r).Cells("city")
                DGV.FirstDisplayedScrollingRowIndex = IIf(r > 7, r - 7, 0)
                DGV.Rows(r).DefaultCellStyle.ForeColor = CType(ColorMybaseSelectedForeDGV, Color)
                found = 1
            End If
            If Microsoft.VisualBasic.Left(DGV("city", r).Value, X) = Trim(lblSearch.Text) And X > 0 Then
                DGV.Rows(r).DefaultCellStyle.ForeColor = CType(ColorMybaseSelectedForeDGV, Color)
            End If
        Next
        If found <> 1 And X > 0 Then
            MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
            txtLen = Len(lblSearch.Text)
            If txtLen > 0 Then
                lblSearch.Text = VB.Left(lblSearch.Text, txtLen - 1)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Turns the ticked cities into a quoted list of ledger ids and delivers it to the form named
    ''' in meLoadFrom.
    ''' </summary>
    Private Sub selectStation()
        Dim mystr As String = String.Empty
        Dim RowsCount As Integer = DGV.Rows.Count - 1
        For r As Integer = 0 To RowsCount
            If DGV("check", r).Value = True Then
                ' Each city is wrapped in single quotes, with embedded quotes doubled for the SQL
                ' literal, and a comma is appended: ticking PUNE and O'NEIL gives
                ' 'PUNE','O''NEIL', once the trailing comma is cut below.
                CityList = CityList & "'" & Convert.ToString(DGV("city", r).Value).Replace("'", "''") & "',"
            End If
        Next
        If CityList.Length > 0 Then
            CityList = Mid(CityList, 1, Len(CityList) - 1)
        Else
            ' When nothing is ticked, only the current row's city is used, so Enter on an
            ' untouched list selects the highlighted city.
            CityList = "'" & Convert.ToString(DGV("city", DGV.CurrentRow.Index).Value).Replace("'", "''") & "'"
        End If
        If CityList.Length > 0 Then
            Dim Passcn As New OleDb.OleDbConnection
            Dim DB_UploadTable As DataSet = New DataSet
            Try
                Passcn.ConnectionString = connectionString
                Passcn.Open()
                ' This second query turns city names into ledger ids, so callers receive ids, not
                ' city names.
                Dim Strsql3 As String = "select id from ledgername where city in (" & CityList & ") "


                Dim DB_UploadAdapter As OleDb.OleDbDataAdapter
                DB_UploadAdapter = New OleDb.OleDbDataAdapter(Strsql3, Passcn)
                DB_UploadAdapter.Fill(DB_UploadTable, "id")
                Passcn.Close()
            Catch ex As Exception
                MsgBox(ex.ToString)
                ' On failure the list is cleared and the method returns before any caller is
                ' re-enabled, so the picker stays open.
                CityList = String.Empty
                Exit Sub
            Finally
                Passcn.Dispose()
            End Try
            ' The name list is thrown away and rebuilt from ids; if no ledger matches, CityList
            ' stays empty and the caller receives an empty string.
            CityList = ""
            If DB_UploadTable.Tables("id").Rows.Count > 0 Then
                For Each dr As DataRow In DB_UploadTable.Tables("id").Rows

                    ' Ids are quoted like strings: ids 4 and 9 give '4','9' once the trailing
                    ' comma is cut.
                    CityList = CityList & "'" & dr("id") & "',"
                Next
                If CityList.Length > 0 Then
                    CityList = Mid(CityList, 1, Len(CityList) - 1)
                Else
                    CityList = "'" & DGV("city", DGV.CurrentRow.Index).Value & "'"
                End If
            End If
        End If
        ' Each caller gets the list in its own field, is re-enabled, and gets focus on a chosen
        ' field, and the picker and ShadowForm3 are closed. Some callers also reload at once, such
        ' as payroll, the ledger lists and the labels. If meLoadFrom matches no branch, this form
        ' stays open.
        If meLoadFrom = "modifyTransactionform" Then
            modTranForm(mTFind).Enabled = True
            modTranForm(mTFind).myCityCodeList = CityList
            modTranForm(mTFind).txtFiltArea.Focus()
            ShadowForm3.Close()
            Me.Close()
        ElseIf meLoadFrom = "Entrybookform" Then
            Entrybookform.Enabled = True
            Entrybookform.CityList = CityList
            Entrybookform.txtFiltArea.Focus()
            Me.Close() : ShadowForm3.Close()
        ElseIf meLoadFrom = "waves_payroll" Then
            waves_payroll.Enabled = True
            waves_payroll.MyCityList = CityList
            ' Payroll reloads its grid with the new list before the picker closes.
            waves_payroll.Load_DGV_Payroll()
            waves_payroll.DGV_PAYROLL.Focus()
            Me.Close()
            ShadowForm3.Close()
        ElseIf meLoadFrom = "modifyTransactionformReport" Then
            modTranForm(mTFind).Enabled = True
            modTranForm(mTFind).myCityCodeListReport = CityList
            modTranForm(mTFind).txtAreaRerpot.Focus()
            ShadowForm3.Close()
            Me.Close()
        ElseIf meLoadFrom = "DailyDayMonthBillWiseReportForm" Then
            DailyDayMonthBillWiseReportForm.Enabled = True
            DailyDayMonthBillWiseReportForm.myCityCodeList = CityList
            DailyDayMonthBillWiseReportForm.txtAreaRerpot.Focus()
            ShadowForm3.Close()
            Me.Close()
        ElseIf meLoadFrom = "DailyDiscountStatementForm" Then
            DailyDiscountStatementForm.Enabled = True
            DailyDiscountStatementForm.myCityCodeList = CityList
            DailyDiscountStatementForm.txtAreaRerpot.Focus()
            ShadowForm3.Close()
            Me.Close()
        ElseIf meLoadFrom = "SalePurchaseRegisterPrintForm" Then
            SalePurchaseRegisterPrintForm.Enabled = True
            SalePurchaseRegisterPrintForm.myCityCodeList = CityList
            SalePurchaseRegisterPrintForm.txtAreaRerpot.Focus()
            ShadowForm3.Close()
            Me.Close()
        ElseIf meLoadFrom = "StockSalesAnalysisForm" Then
            StockSalesAnalysisForm.Enabled = True
            StockSalesAnalysisForm.myCityCodeList = CityList
            StockSalesAnalysisForm.txtMr.Focus()
            ShadowForm3.Close()
            Me.Close()
        ElseIf meLoadFrom = "DailyExciseReportForm" Then
            DailyExciseReportForm.Enabled = True
            DailyExciseReportForm.myCityCodeList = CityList
            DailyExciseReportForm.txtMr.Focus()
            ShadowForm3.Close()
            Me.Close()
        ElseIf meLoadFrom = "DailyListReportForm" Then
            DailyListReportForm.Enabled = True
            DailyListReportForm.myStationCodeList = CityList
            DailyListReportForm.txtMr.Focus()
            ShadowForm3.Close()
            Me.Close()
        ElseIf meLoadFrom = "AllLedgerFormNew" Then
            newAllLedgerForm(alIndex).Enabled = True
            newAllLedgerForm(alIndex).myCityCodeList = CityList
            ShadowForm3.Close()
            Me.Close()
            newAllLedgerForm(alIndex).updateAlllist()
            newAllLedgerForm(alIndex).DGV.Enabled = True
            newAllLedgerForm(alIndex).DGV.Focus()
        ElseIf meLoadFrom = "ledgerform" Then
            newLedgerForm(ledIndex).Enabled = True
            ' As with Escape, the ledger form reads its filter from MyLedgerFilterClass, and
            ' saveformload reloads it after the picker closes.
            MyLedgerFilterClass.CityCodeList = CityList
            ShadowForm3.Close()
            Me.Close()
            newLedgerForm(ledIndex).saveformload(newLedgerForm(ledIndex).myReal)
            newLedgerForm(ledIndex).DGV.Enabled = True
            newLedgerForm(ledIndex).DGV.Focus()
        ElseIf meLoadFrom = "SecondarySalesReportForm" Then
            SecondarySalesReportForm.Enabled = True
            SecondarySalesReportForm.myCityCodeList = CityList
            SecondarySalesReportForm.txtAreaRerpot.Focus()
            ShadowForm3.Close()
            Me.Close()
        ElseIf meLoadFrom = "LedgerLabelPrntForm" Then
            LedgerLabelPrntForm.Enabled = True
            LedgerLabelPrntForm.myStationCodeList = CityList
            ShadowForm3.Close()
            Me.Close()
            ' The label form reloads its items only after the picker and overlay are closed.
            LedgerLabelPrntForm.loadItems()
            LedgerLabelPrntForm.DGV.Focus()
        ElseIf meLoadFrom = OpticalJobListForm.Name Then
            OpticalJobListForm.Enabled = True
            OpticalJobListForm.myRepCityCodeList = CityList
            OpticalJobListForm.txtItemsReport.Focus()
            ShadowForm3.Close()
            Me.Close()
        ElseIf meLoadFrom = DataImportExportForm.Name Then
            DataImportExportForm.Enabled = True
            DataImportExportForm.myCityCodeList = CityList
            DataImportExportForm.txtTfPayment.Focus()
            ShadowForm3.Close()
            Me.Close()

        End If

    End Sub
End Class
