' Shows a pick list of sale or purchase types read from the supportall table and hands the chosen
' type back to whichever form opened it. Callers set meLoadFor, meLoadFrom and meLoadAs before the
' form loads, because Align sizes, places and titles the window from them and Load_Type builds its
' query and grid columns from them. Keys on the grid drive everything else. Enter edits, deletes
' or selects depending on meLoadAs and meLoadFrom, and typed characters feed an incremental prefix
' search shown in lblSearch. In multiselect mode, symbol keys tick rows whose ledger codes
' selectLedger returns as quoted lists. Deletes first look for referencing rows in vouchers, and
' each delete is followed by Load_Type so the grid matches the database.
Imports System.Data.OleDb

Public Class SalePurchaseLedgerListForm
    ''' <summary>
    ''' Mode of the list: "multiselect", "edit" or "delete" are the values the key handlers test;
    ''' any other value only allows single picks from a transaction.
    ''' </summary>
    Public meLoadAs As String
    ''' <summary>
    ''' Caller of the list ("mainform", "transaction", "SalePurchaseRegisterPrintForm" or
    ''' "DailyDayMonthBillWiseReportForm"); it decides window position, what Enter and Escape hand
    ''' back and which form regains focus.
    ''' </summary>
    Public meLoadFrom As String
    ''' <summary>
    ''' Which types to list: "sale", "purchase", their "BOTH", "LOCAL" and "CENTRAL" variants; any
    ''' other value leaves Load_Type with an empty query.
    ''' </summary>
    Public meLoadFor As String
    Public meCallTo As Form
    Public meFocusTo As Object
    ''' <summary>
    ''' Output of multiselect: the checked rows' scode values, each in single quotes, joined by
    ''' commas, e.g. 'A1','B2'.
    ''' </summary>
    Public myLedgerCode As String
    ''' <summary>
    ''' Same quoted, comma-joined format as myLedgerCode, built from the tcode column.
    ''' </summary>
    Public myTaxLedgerCode As String
    ''' <summary>
    ''' Only the value "yes" counts, and only together with Setting.GstApply = "Y", to add the
    ''' CENTRAL row and allow clearing database rows in transaction mode.
    ''' </summary>
    Public meAsGst As String
    Private MyLedgerName As String
    Private MyTaxLedgerId As String
    Private MyLedgerOrdno As String
    Dim colorMybaseBack As Color
    Dim colorMybaseFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color
    Dim myReal As String
    Dim meAs As String
    Dim myAreaCode As String
    ''' <summary>
    ''' Running total of control-key codes typed in delete mode; reaching exactly 51 triggers the
    ''' forced delete and resets it to 0.
    ''' </summary>
    Dim keyDelete As Integer
    ''' <summary>
    ''' Toggled by F7; while False, a GST transaction list shows only the LOCAL and CENTRAL rows,
    ''' and while True it also keeps the rows read from the database.
    ''' </summary>
    Dim myLoadType As Boolean = False

    Private Sub SalePurchaseLedgerListForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Align must run before Load_Type, because the grid styling in Load_Type reads the colour
        ' fields that Align fills.
        Align()
        Load_Type()
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' The form is attached to the MDI parent at construction, so it counts as an MDI child for
        ' later windows' colour choice.
        Me.MdiParent = MainMdi
        mainform.Show()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub Align()
        Try
            ' Picks a colour set by how many MDI children are open: 0 gives Window1 up to 6 giving
            ' Window7; with 7 or more no colour set is loaded and the current global colours are
            ' kept.
            Dim openFormCount = Application.OpenForms.Cast(Of Form).Count(Function(openForm) openForm.IsMdiChild)
            If openFormCount = 0 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window1)
            ElseIf openFormCount = 1 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window2)
            ElseIf openFormCount = 2 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window3)
            ElseIf openFormCount = 3 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window4)
            ElseIf openFormCount = 4 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window5)
            ElseIf openFormCount = 5 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window6)
            ElseIf openFormCount = 6 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window7)
            End If
            ' Copies the global colours into fields, so the grid and search highlighting keep this
            ' window's colours even if another window loads a different set later.
            colorMybaseBack = ColorFormBack
            colorMybaseFore = ColorTextFore
            colorMybaseSelectedBack = ColorSelectedBack
            colorMybaseSelectedFore = ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

            Me.Width = 410
            Me.Height = 445
            ' From a transaction the list sits near the right edge of the current transaction
            ' form, 50 pixels below its top; from anywhere else it sits near the right of the main
            ' area at top 30.
            If meLoadFrom = "transaction" Then
                Me.Left = newTranForm(TFindex).Width - Me.Width - 20
                Me.Top = newTranForm(TFindex).Top + 50
            Else
                Me.Left = mainwidth - Me.Width - 40
                Me.Top = 30
            End If

            Me.BackColor = colorMybaseBack

            ' Only the prefix is tested, so "saleLOCAL", "saleCENTRAL" and "saleBOTH" also get the
            ' SALE title.
            If Mid(meLoadFor, 1, 4) = "sale" Then
                lblTitle.Text = "SALE TYPES"
            ElseIf Mid(meLoadFor, 1, 8) = "purchase" Then
                lblTitle.Text = "PURCHASE TYPES"
            End If

            ' Rounds the grid height down to a multiple of 28, the row height set in Load_Type, so
            ' only whole rows show: 300 pixels of space gives Int(10.7) = 10 rows, a height of
            ' 280.
            DGV.Height = Int((panelBottom.Top - lblTitle.Height - 20) / 28) * 28
            ' Centres the grid in the leftover space below the title: with 300 available and 280
            ' used, it starts 10 pixels below the title.
            DGV.Top = lblTitle.Height + (panelBottom.Top - lblTitle.Height - DGV.Height) / 2
        Catch ex As Exception

            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load_Type()
        Try
            Dim reply As String
            ' Chooses the substring function name for the SQL dialect, SUBSTRING when DataFrom is
            ' "server" and MID otherwise, so one query text works on both backends.
            Dim Ssql As String = IIf(DataFrom = "server", "substring", "mid")
            Dim ssqlOrder As String = String.Empty


            ' The BOTH and plain variants test two characters of sgcode, so 'J6' matches both
            ' 'J61' and 'J62' rows, while the LOCAL and CENTRAL variants test three characters and
            ' match one group only.
            If meLoadFor = "sale" Or meLoadFor = "saleBOTH" Then
                ssqlOrder = "select * from supportall where " & Ssql & "(sgcode,1,2)='J6' order by parnam"
            ElseIf meLoadFor = "purchase" Or meLoadFor = "purchaseBOTH" Then
                ssqlOrder = "select * from supportall where  " & Ssql & "(sgcode,1,2)='J5' order by parnam"
            ElseIf meLoadFor = "saleLOCAL" Then
                ssqlOrder = "select * from supportall where  " & Ssql & "(sgcode,1,3)='J62' order by parnam"
            ElseIf meLoadFor = "saleCENTRAL" Then
                ssqlOrder = "select * from supportall where  " & Ssql & "(sgcode,1,3)='J61' order by parnam"
            ElseIf meLoadFor = "purchaseLOCAL" Then
                ssqlOrder = "select * from supportall where  " & Ssql & "(sgcode,1,3)='J52' order by parnam"
            ElseIf meLoadFor = "purchaseCENTRAL" Then
                ssqlOrder = "select * from supportall where  " & Ssql & "(sgcode,1,3)='J51' order by parnam"
            End If
            Dim cnn As New OleDbConnection
            Dim cmd As OleDbCommand
            Dim sda As OleDbDataAdapter
            Dim ds As DataSet
            cnn.ConnectionString = connectionString
            cnn.Open()
            sda = New OleDbDataAdapter(ssqlOrder, cnn)
            ds = New DataSet
            ' With an unrecognised meLoadFor the query text is still empty here, so the fill
            ' throws and the Catch below shows the error.
            sda.Fill(ds, "type")
            cnn.Close()
            ' Transaction callers get extra rows that are not in the database. Rows.Add fills
            ' columns by position, so it depends on supportall's column order, and later code
            ' recognises these rows by the text LOCAL or CENTRAL.
            If meLoadFrom = "transaction" Then
                If Setting.GstApply = "Y" And meAsGst = "yes" Then
                    ' With GST applied and myLoadType False, the database rows are dropped,
                    ' leaving only the LOCAL and CENTRAL choices.
                    If myLoadType = False Then
                        ds.Tables("type").Rows.Clear()
                    End If
                End If
                ds.Tables("type").Rows.Add("local", "LOCAL", "", "", 0, "LOCAL")
                If Setting.GstApply = "Y" And meAsGst = "yes" Then
                    ds.Tables("type").Rows.Add("central", "CENTRAL", "", "", 0, "CENTRAL")
                End If
            End If
            If ds.Tables("type").Rows.Count > 0 Then


                FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 7)
                ' Alternate rows are drawn 10 units darker on each colour channel than the form
                ' background.
                DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
                DGV.DataSource = ds.Tables("type")


                ' Every bound column is hidden; only sname, plus the check column in multiselect
                ' mode, is shown, and the other columns are still read by code through the grid.
                For i As Integer = 0 To DGV.ColumnCount - 1
                    DGV.Columns(i).Visible = False
                Next

                DGV.RowTemplate.Height = 28

                ' The check column is unbound and added after binding, so its ticks live only in
                ' the grid and are lost on the next load.
                If meLoadAs = "multiselect" Then
                    Dim chk As New DataGridViewCheckBoxColumn
                    chk.Name = "check"
                    DGV.Columns.Add(chk)
                    DGV.Columns("check").Visible = True
                    DGV.Columns("check").DisplayIndex = 0
                    DGV.Columns("check").Width = 50
                    DGV.Columns("sname").Width = DGV.Width - 50
                    DGV.Columns("sname").DisplayIndex = 1
                    DGV.Columns("sname").Visible = True
                    DGV.Columns("sname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Else
                    DGV.Columns("sname").Width = DGV.Width
                    DGV.Columns("sname").Visible = True
                    DGV.Columns("sname").DisplayIndex = 0
                    DGV.Columns("sname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End If

                ' For every variant except plain "sale" and "purchase", parnam is overwritten with
                ' sname in the bound table, so a transaction then receives the short name as its
                ' type text.
                If meLoadFor <> "sale" And meLoadFor <> "purchase" Then
                    For i As Integer = 0 To DGV.Rows.Count - 1
                        DGV.Rows(i).Cells("parnam").Value = DGV.Rows(i).Cells("sname").Value
                    Next
                End If


                ' Reached only when at least one row was loaded. With no rows, the grid is unbound
                ' below so rows from an earlier load (e.g. a type just deleted) do not stay.
                DGV.CurrentCell = DGV.Rows(0).Cells("sname")
                DGV.Focus()
            Else
                DGV.DataSource = Nothing
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ' Navigation keys keep their code and reach the grid's own handling; every other key is
        ' zeroed at the end of this block and marked handled.
        If KeyCode <> Keys.Up And KeyCode <> Keys.Down And KeyCode <> Keys.PageDown And KeyCode <> Keys.PageUp Then
            If KeyCode = Keys.Enter Then
                ' In multiselect mode Enter always returns the ticked codes, whatever the caller.
                If meLoadAs = "multiselect" Then
                    selectLedger()
                ElseIf meLoadFrom = "mainform" Then
                    If meLoadAs = "edit" Then
                        ' The list stays disabled while the add form is open for editing; nothing
                        ' in this file re-enables it.
                        Me.Enabled = False
                        ShadowForm1.Close()
                        ShadowForm1.Show()
                        SalePurchaseLedgerAddForm.meLoadFrom = "list"
                        SalePurchaseLedgerAddForm.meLoadAs = meLoadFor
                        SalePurchaseLedgerAddForm.meWorkAs = "edit"
                        ShadowForm1.ShadoAlign(SalePurchaseLedgerAddForm)
                        ' The add form is filled from the current row's code, the key of the
                        ' supportall row.
                        SalePurchaseLedgerAddForm.FillMe_Edit(DGV("code", DGV.CurrentRow.Index).Value)
                        SalePurchaseLedgerAddForm.txtShortName.Focus()
                    ElseIf meLoadAs = "delete" Then
                        Dim cnn As New OleDbConnection
                        Dim cmd As OleDbCommand
                        Dim Str As String
                        Dim sda As OleDbDataAdapter
                        Dim ds As DataSet
                        cnn.ConnectionString = connectionString
                        cnn.Open()
                        Str = String.Empty
                        ' First check: only the scode and tcode ledgers are looked up here;
                        ' TypeDelete repeats the check and adds the misc2 linked ledger.
                        Str = "select voucher from vouchers where pcode=? or pcode=?"
                        sda = New OleDbDataAdapter(Str, cnn)
                        sda.SelectCommand.Parameters.AddWithValue("?", DGV("scode", DGV.CurrentRow.Index).Value & String.Empty)
                        sda.SelectCommand.Parameters.AddWithValue("?", DGV("tcode", DGV.CurrentRow.Index).Value & String.Empty)
                        ds = New DataSet
                        sda.Fill(ds, "voucher")
                        cnn.Close()

                        If ds.Tables("voucher").Rows.Count = 0 Then
                            reply = MsgBox("Confirm Delete", MsgBoxStyle.YesNo)
                            If reply = vbYes Then
                                TypeDelete()
                                ' Reloads so the deleted type disappears from the grid.
                                Load_Type()
                            End If
                        Else
                            MsgBox("Entry found Can't Delete!" & vbNewLine & "First clear All vouchers")
                        End If
                    End If
                ElseIf meLoadFrom = "transaction" Then

                    ' LOCAL and CENTRAL have no ledgers behind them, so the transaction gets empty
                    ' ledger codes, a 0 tax rate and tax type "E"; a database row passes its
                    ' scode, tcode, tax, type and form instead.
                    If DGV("parnam", DGV.CurrentRow.Index).Value = "LOCAL" Or DGV("parnam", DGV.CurrentRow.Index).Value = "CENTRAL" Then
                        newTranForm(TFindex).txtType.Text = DGV("parnam", DGV.CurrentRow.Index).Value
                        newTranForm(TFindex).mySaleUnder = ""
                        newTranForm(TFindex).myTaxUnder = ""
                        newTranForm(TFindex).mySaleTypeTaxPer = 0
                        newTranForm(TFindex).mySaleTypeTax = "E"
                        newTranForm(TFindex).MyTranOtherDetails.MyForm = ""
                    Else
                        newTranForm(TFindex).txtType.Text = DGV("parnam", DGV.CurrentRow.Index).Value
                        newTranForm(TFindex).mySaleUnder = DGV("scode", DGV.CurrentRow.Index).Value
                        newTranForm(TFindex).myTaxUnder = DGV("tcode", DGV.CurrentRow.Index).Value
                        newTranForm(TFindex).mySaleTypeTaxPer = DGV("tax", DGV.CurrentRow.Index).Value
                        newTranForm(TFindex).mySaleTypeTax = DGV("type", DGV.CurrentRow.Index).Value
                        ' Concatenating String.Empty turns a DBNull form value into an empty
                        ' string before it is stored.
                        newTranForm(TFindex).MyTranOtherDetails.MyForm = DGV("form", DGV.CurrentRow.Index).Value & String.Empty
                    End If

                    ' The list closes before the transaction form recalculates, so focus can move
                    ' back to that form.
                    Close()
                    ShadowForm3.Close()
                    ' A new transaction recalculates taxes and moves on through GoFromType; an
                    ' existing one is re-enabled with focus on the bill-to name. Both redo bill
                    ' totals only when dtDis already holds rows.
                    If newTranForm(TFindex).MyCheckTransaction = "new" Then
                        newTranForm(TFindex).Update_TypeWise_TaxDetail()
                        If newTranForm(TFindex).dtDis.Rows.Count > 0 Then
                            newTranForm(TFindex).Bill_Calculations()
                            newTranForm(TFindex).list1_refresh("ALL")
                        End If
                        newTranForm(TFindex).GoFromType()
                    Else
                        newTranForm(TFindex).Enabled = True
                        newTranForm(TFindex).txtBillToName.Focus()
                        newTranForm(TFindex).Update_TypeWise_TaxDetail()
                        If newTranForm(TFindex).dtDis.Rows.Count > 0 Then
                            newTranForm(TFindex).Bill_Calculations()
                            newTranForm(TFindex).list1_refresh("ALL")
                        End If
                    End If


                End If
            End If
            ' Escape closes the list and returns control to the caller named in meLoadFrom,
            ' without passing back a choice.
            If KeyCode = Keys.Escape Then
                If meLoadFrom = "mainform" Then
                    Close()
                    ShadowForm3.Close()
                    loadframe()
                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                ElseIf meLoadFrom = "transaction" Then
                    Close()
                    ShadowForm3.Close()
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).txtType.Focus()
                ElseIf meLoadFrom = "SalePurchaseRegisterPrintForm" Then
                    Close()
                    ShadowForm3.Close()
                    SalePurchaseRegisterPrintForm.Enabled = True
                    SalePurchaseRegisterPrintForm.txtLedger.Text = "ALL"
                    SalePurchaseRegisterPrintForm.txtLedger.Focus()
                ElseIf meLoadFrom = "DailyDayMonthBillWiseReportForm" Then
                    Close()
                    ShadowForm3.Close()
                    DailyDayMonthBillWiseReportForm.Enabled = True
                    ' Clears any earlier selection before the report runs again.
                    DailyDayMonthBillWiseReportForm.mySalesLedgerCodeList = Nothing
                    DailyDayMonthBillWiseReportForm.Report(DailyDayMonthBillWiseReportForm.print)
                End If
            End If
            ' Add, edit and the F7 toggle are offered only to main form and transaction callers,
            ' not to the two report forms.
            If meLoadFrom <> "SalePurchaseRegisterPrintForm" And meLoadFrom <> "DailyDayMonthBillWiseReportForm" Then

                ' F2 opens the add form in add mode and, unlike edit, leaves this list enabled.
                If KeyCode = Keys.F2 Then
                    ShadowForm1.Close()
                    ShadowForm1.Show()
                    SalePurchaseLedgerAddForm.meLoadFrom = "list"
                    SalePurchaseLedgerAddForm.meLoadAs = meLoadFor
                    SalePurchaseLedgerAddForm.meWorkAs = "add"
                    ShadowForm1.ShadoAlign(SalePurchaseLedgerAddForm)
                    SalePurchaseLedgerAddForm.txtShortName.Focus()
                ElseIf KeyCode = Keys.F3 Then
                    Me.Enabled = False
                    ShadowForm1.Close()
                    ShadowForm1.Show()
                    SalePurchaseLedgerAddForm.meLoadFrom = "list"
                    SalePurchaseLedgerAddForm.meLoadAs = meLoadFor
                    SalePurchaseLedgerAddForm.meWorkAs = "edit"
                    ShadowForm1.ShadoAlign(SalePurchaseLedgerAddForm)
                    SalePurchaseLedgerAddForm.FillMe_Edit(DGV("code", DGV.CurrentRow.Index).Value)
                    SalePurchaseLedgerAddForm.txtShortName.Focus()
                ElseIf KeyCode = Keys.F7 Then
                    ' F7 flips myLoadType and reloads; it changes the list only for a GST
                    ' transaction, the one case Load_Type tests it.
                    If myLoadType = False Then
                        myLoadType = True
                        Load_Type()
                    ElseIf myLoadType = True Then
                        myLoadType = False
                        Load_Type()
                    End If
                End If
            End If
            ' Zeroing the code makes the test below mark the key handled, so the grid does not
            ' also act on it; Enter would otherwise move to the next row.
            KeyCode = 0

        End If
        If KeyCode = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' The total starts only with code 4; after that any key adds while the total is 4, 9, 21,
        ' 26 or 46. For example, codes 4, 5, 12, 5, 20, 5 give 4, 9, 21, 26, 46, 51. Once the
        ' total is another value, only code 4 adds to it.
        If meLoadAs = "delete" And (KeyAscii = 4 Or keyDelete = 4 Or keyDelete = 9 Or keyDelete = 21 Or keyDelete = 26 Or keyDelete = 46) Then
            keyDelete = keyDelete + KeyAscii
            If keyDelete = 51 Then
                keyDelete = 0
                reply = MsgBox("Confirm Delete", MsgBoxStyle.YesNo, "Confirm")
                If reply = vbYes Then
                    TypeDelete_force()
                End If
            End If
        End If
        ' Excludes keys that are commands rather than search text: + - * / and space only in
        ' multiselect mode, the control codes used for the delete total, Enter and Escape. Outside
        ' multiselect, those symbols are typed into the search.
        If (Not (KeyAscii = 43) Or Not (meLoadAs = "multiselect")) And (Not (KeyAscii = 45) Or Not (meLoadAs = "multiselect")) And (Not (KeyAscii = 42) Or Not (meLoadAs = "multiselect")) And (Not (KeyAscii = 47) Or Not (meLoadAs = "multiselect")) And (Not (KeyAscii = 32) Or Not (meLoadAs = "multiselect")) And KeyAscii <> 4 And KeyAscii <> 5 And KeyAscii <> 12 And KeyAscii <> 20 AndAlso Not (KeyAscii = 13) And Not (KeyAscii = 27) Then
            Dim i As Integer
            Dim LastIndex As Integer
            Dim LastPerson As Short
            ' Backspace drops the last search character, and the matching below runs again on the
            ' shorter text.
            If KeyAscii = 8 Then
                LastPerson = Len(lblSearch.Text)
                If LastPerson > 0 Then
                    lblSearch.Text = CStr(Strings.Left(lblSearch.Text, LastPerson - 1))
                End If

            ElseIf Not (KeyAscii = 27) And Not (KeyAscii = 13) And Not (KeyAscii = 18) And Not (KeyAscii = 92) And Not (KeyAscii = 91) And Not (KeyAscii = 35) And Not (KeyAscii = 36) Then
                ' The whole search text is upper-cased, and sname values are compared with it as
                ' they are stored.
                lblSearch.Text = UCase(lblSearch.Text & Chr(KeyAscii))
            End If

            ' First pass resets the colour of rows that do not match; matching rows keep their
            ' colour until the next pass.
            For i = 0 To DGV.Rows.Count - 1
                LastIndex = Len(Trim(lblSearch.Text))
                If Strings.Left(DGV("sname", i).Value & String.Empty, LastIndex) = Trim(lblSearch.Text) And LastIndex > 0 Then
                Else
                    DGV.Rows(i).DefaultCellStyle.ForeColor = colorMybaseFore
                End If
            Next

            ' Second pass selects the first row whose sname starts with the search text and
            ' colours every matching row. With empty text, Left returns "", so row 0 is selected.
            If Not (KeyAscii = 27) And Not (KeyAscii = 13) And Not (KeyAscii = 18) And Not (KeyAscii = 92) And Not (KeyAscii = 91) And Not (KeyAscii = 35) And Not (KeyAscii = 36) Then
                Dim flag As Integer
                LastIndex = Len(Trim(lblSearch.Text))
                For i = 0 To DGV.Rows.Count - 1
                    If Strings.Left(DGV("sname", i).Value & String.Empty, LastIndex) = Trim(lblSearch.Text) And flag = 0 Then
                        DGV.Rows(i).Selected = True
                        DGV.CurrentCell = DGV.Rows(i).Cells("sname")
                        ' Scrolls so the match shows 7 rows below the top when possible: a match
                        ' at row 12 makes row 5 the first visible row.
                        DGV.FirstDisplayedScrollingRowIndex = IIf(i > 7, i - 7, 0)
                        DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                        flag = 1
                    End If
                    If Strings.Left(DGV("sname", i).Value & String.Empty, LastIndex) = Trim(lblSearch.Text) And LastIndex > 0 Then
                        DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                    End If
                Next
                ' When nothing matches, the last character is removed again, so the search text
                ' goes back to the previous prefix.
                If flag <> 1 And LastIndex > 0 Then
                    MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                    LastPerson = Len(lblSearch.Text)
                    If LastPerson > 0 Then
                        lblSearch.Text = CStr(Strings.Left(lblSearch.Text, LastPerson - 1))
                    End If
                End If
            End If
        End If
        ' Multiselect keys: + ticks and - unticks the current row, space toggles it, and each then
        ' moves down one row unless on the last row; * ticks and / unticks every row.
        If meLoadAs = "multiselect" Then
            If KeyAscii = 43 Then
                DGV("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyAscii = 45 Then
                DGV("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyAscii = 32 Then
                ' A new check cell holds Nothing, which does not equal True, so the first space
                ' ticks it.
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
            If KeyAscii = 42 Then
                For i As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = True
                Next
                Exit Sub
            End If
            If KeyAscii = 47 Then
                For i As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = False
                Next
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Repeats the KeyPress prefix match for the current lblSearch text: it selects and scrolls to
    ''' the first row whose sname starts with the trimmed text, colours all matches, and drops the
    ''' last character when none match.
    ''' </summary>
    Sub DirectSerch()
        Dim i As Integer
        Dim flag As Short
        Dim LastPerson As Short
        X = Len(Trim(lblSearch.Text))
        For i = 0 To DGV.Rows.Count - 1
            If Strings.Left(DGV("sname", i).Value, X) = Trim(lblSearch.Text) And flag = 0 Then
                DGV.Rows(i).Selected = True
                DGV.CurrentCell = DGV.Rows(i).Cells("sname")
                DGV.FirstDisplayedScrollingRowIndex = IIf(i > 7, i - 7, 0)
                DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                flag = 1
            End If
            If Strings.Left(DGV("sname", i).Value, X) = Trim(lblSearch.Text) And X > 0 Then
                DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
            End If
        Next
        If flag <> 1 And X > 0 Then
            MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
            LastPerson = Len(lblSearch.Text)
            If LastPerson > 0 Then
                lblSearch.Text = CStr(Strings.Left(lblSearch.Text, LastPerson - 1))
            End If
        End If

    End Sub

    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        ' There is no current row while the grid is unbound or empty.
        If DGV.CurrentRow Is Nothing Then Exit Sub
        ' Real types show their tax rate and ledger names, e.g. tax 5 gives "5.00 %", with "Ag.: "
        ' and the form value appended when form is not empty; LOCAL, CENTRAL and rows with a null
        ' sname show "LOAD FROM ITEMS".
        If Not IsDBNull(DGV("sname", DGV.CurrentRow.Index).Value) AndAlso DGV("sname", DGV.CurrentRow.Index).Value <> "LOCAL" AndAlso DGV("sname", DGV.CurrentRow.Index).Value <> "CENTRAL" Then
            If Not IsDBNull(DGV("form", DGV.CurrentRow.Index).Value) Then
                If DGV("form", DGV.CurrentRow.Index).Value <> "" Then
                    lblTax.Text = Format(DGV("tax", DGV.CurrentRow.Index).Value, "0.00") & " %   " & IIf(Not IsDBNull(DGV("form", DGV.CurrentRow.Index).Value), "Ag.: " & DGV("form", DGV.CurrentRow.Index).Value, "")
                Else
                    lblTax.Text = Format(DGV("tax", DGV.CurrentRow.Index).Value, "0.00") & " %"
                End If
            Else
                lblTax.Text = Format(DGV("tax", DGV.CurrentRow.Index).Value, "0.00") & " %"
            End If

            lblLedger.Text = DGV("sname", DGV.CurrentRow.Index).Value
            lblTaxLedger.Text = DGV("tname", DGV.CurrentRow.Index).Value
        Else
            lblTax.Text = "LOAD FROM ITEMS"
            lblLedger.Text = ""
            lblTaxLedger.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Deletes the current type only when no voucher uses its sale ledger, tax ledger or linked
    ''' misc2 ledger: first the supportall row by code, then the ledgername rows for those ledger
    ''' ids.
    ''' </summary>
    Sub TypeDelete()
        Dim cnn As New OleDbConnection
        Dim cmd As OleDbCommand
        Dim Str As String
        Dim sda As OleDbDataAdapter
        Dim ds As DataSet

        cnn.ConnectionString = connectionString
        cnn.Open()
        ' Concatenation turns DBNull into an empty string, so a type without a linked ledger
        ' leaves out the third placeholder.
        Dim MyLinkLedgerCode = CStr(DGV("misc2", DGV.CurrentRow.Index).Value & String.Empty)

        Str = String.Empty
        Str = "select voucher from vouchers where pcode=? or pcode=?"
        If MyLinkLedgerCode.Length > 0 Then
            Str = Str & " OR pcode=?"
        End If
        ' OleDb placeholders are positional, so parameters must be added in the same order as the
        ' ? marks appear, with the optional linked code last.
        sda = New OleDbDataAdapter(Str, cnn)
        sda.SelectCommand.Parameters.AddWithValue("?", DGV("scode", DGV.CurrentRow.Index).Value & String.Empty)
        sda.SelectCommand.Parameters.AddWithValue("?", DGV("tcode", DGV.CurrentRow.Index).Value & String.Empty)
        If MyLinkLedgerCode.Length > 0 Then
            sda.SelectCommand.Parameters.AddWithValue("?", MyLinkLedgerCode)
        End If
        ds = New DataSet
        sda.Fill(ds, "voucher")
        If ds.Tables("voucher").Rows.Count = 0 Then
            cmd = New OleDbCommand
            cmd.Connection = cnn
            cmd.CommandText = "delete from supportall where code=? "
            cmd.Parameters.AddWithValue("?", DGV("code", DGV.CurrentRow.Index).Value & String.Empty)
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand
            cmd.Connection = cnn
            cmd.CommandText = "delete from ledgername where id=? or id=? "
            cmd.Parameters.AddWithValue("?", DGV("scode", DGV.CurrentRow.Index).Value & String.Empty)
            cmd.Parameters.AddWithValue("?", DGV("tcode", DGV.CurrentRow.Index).Value & String.Empty)
            If MyLinkLedgerCode.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " OR id=?"
                cmd.Parameters.AddWithValue("?", MyLinkLedgerCode)
            End If
            cmd.ExecuteNonQuery()
        Else
            MsgBox("Entry found Can't Delete!" & vbNewLine & "First clear All vouchers")
        End If
        cnn.Close()
    End Sub

    ''' <summary>
    ''' Builds the quoted code lists from the ticked rows and hands them to the report form that
    ''' opened the list. For other callers the lists are only stored in the public fields and the
    ''' form stays open.
    ''' </summary>
    Private Sub selectLedger()
        Dim ledgerCodes As String

        ledgerCodes = String.Empty
        myLedgerCode = String.Empty
        myTaxLedgerCode = String.Empty
        For i As Integer = 0 To DGV.Rows.Count - 1
            If DGV("check", i).Value = True Then
                myLedgerCode = myLedgerCode + "'" & DGV("scode", i).Value & "',"
                myTaxLedgerCode = myTaxLedgerCode + "'" & DGV("tcode", i).Value & "',"
            End If
        Next
        If myLedgerCode.Length > 0 Then
            ' Mid drops the trailing comma: 'A1','B2', becomes 'A1','B2'.
            myLedgerCode = Mid(myLedgerCode, 1, Len(myLedgerCode) - 1)
        Else
            ' With no rows ticked, the current row's code alone is returned, so Enter still yields
            ' one selection.
            myLedgerCode = "'" & DGV("scode", DGV.CurrentRow.Index).Value & "'"
        End If
        If myTaxLedgerCode.Length > 0 Then
            myTaxLedgerCode = Mid(myTaxLedgerCode, 1, Len(myTaxLedgerCode) - 1)
        Else
            myTaxLedgerCode = "'" & DGV("tcode", DGV.CurrentRow.Index).Value & "'"
        End If
        If meLoadFrom = "SalePurchaseRegisterPrintForm" Then
            SalePurchaseRegisterPrintForm.Enabled = True
            SalePurchaseRegisterPrintForm.myLedgerCode = myLedgerCode
            SalePurchaseRegisterPrintForm.myTaxLedgerCode = myTaxLedgerCode
            SalePurchaseRegisterPrintForm.txtVoucher.Focus()
            ShadowForm3.Close()
            Close()
        ElseIf meLoadFrom = "DailyDayMonthBillWiseReportForm" Then
            DailyDayMonthBillWiseReportForm.Enabled = True
            DailyDayMonthBillWiseReportForm.mySalesLedgerCodeList = myLedgerCode
            DailyDayMonthBillWiseReportForm.mySalesTaxLedgerCodeList = myTaxLedgerCode
            DailyDayMonthBillWiseReportForm.Report(DailyDayMonthBillWiseReportForm.print)
            ShadowForm3.Close()
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the current type and its ledgername rows like TypeDelete but without checking
    ''' vouchers, then reloads the list; it is reached only through the key total in DGV_KeyPress
    ''' after a confirmation.
    ''' </summary>
    Sub TypeDelete_force()
        Dim cnn As New OleDbConnection
        Dim cmd As OleDbCommand

        cnn.ConnectionString = connectionString
        cnn.Open()
        Dim MyLinkLedgerCode = CStr(DGV("misc2", DGV.CurrentRow.Index).Value & String.Empty)
        cmd = New OleDbCommand
        cmd.Connection = cnn
        cmd.CommandText = "delete from supportall where code=? "
        cmd.Parameters.AddWithValue("?", DGV("code", DGV.CurrentRow.Index).Value & String.Empty)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand
        cmd.Connection = cnn
        cmd.CommandText = "delete from ledgername where id=? or id=? "
        cmd.Parameters.AddWithValue("?", DGV("scode", DGV.CurrentRow.Index).Value & String.Empty)
        cmd.Parameters.AddWithValue("?", DGV("tcode", DGV.CurrentRow.Index).Value & String.Empty)
        If MyLinkLedgerCode.Length > 0 Then
            cmd.CommandText = cmd.CommandText & " OR id=?"
            cmd.Parameters.AddWithValue("?", MyLinkLedgerCode)
        End If
        cmd.ExecuteNonQuery()
        cnn.Close()
        Load_Type()
    End Sub
End Class
