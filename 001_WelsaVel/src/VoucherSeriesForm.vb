''' <summary>
''' Lets the user pick one or several voucher series for a book and type, and add, rename or delete
''' series, all in a grid filled from the vchSer table. The caller sets meLoadAs, meLoadFrom, myBook
''' and myType before the form loads. Load then runs Align for colours and layout, followed by
''' Load_Series for the grid. Keystrokes on the grid drive the rest: Enter hands the chosen series
''' back to the calling form through shared form variables, Escape returns without a choice, F2 and
''' F3 open the inline create panel whose Enter saves, and Delete removes a row. Leaving the list
''' closes newVoucherSeriesForm(vsIndex) and newShadowForm(IndexShadow) and lowers both shared
''' indexes by one.
''' </summary>
Public Class VoucherSeriesForm
    ''' <summary>
    ''' Mode string chosen by the caller. The code compares it with "multi", "VoucherEntryForm",
    ''' "AccountSingleEntryForm", "Selectperiodform" and "voucher" to decide the columns, the
    ''' placement and what Enter and Escape do. Any other value leaves Enter and Escape without
    ''' effect.
    ''' </summary>
    Public meLoadAs As String
    Public meCallTo As Form
    Public meFocusTo As Object
    ''' <summary>
    ''' Name of the calling form. selectSeries and the multi-mode Escape branch route their result
    ''' by comparing against it.
    ''' </summary>
    Public meLoadFrom As String
    ''' <summary>
    ''' Book code that filters vchSer and goes into the insert, update and delete. The values "R",
    ''' "P" and "J" also pick which fields of the calling form receive the result.
    ''' </summary>
    Public myBook As String
    Public myType As String

    Dim MyledgerName As String
    Dim MyLedgerId As String
    Dim MyLedgerOrdno As String
    ''' <summary>
    ''' Copies of the shared colours, taken in Align, so grid styling and search highlighting use
    ''' the palette chosen when the form opened.
    ''' </summary>
    Dim colorMybaseBack As Color
    Dim colorMybaseFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color
    Dim myReal As String
    ''' <summary>
    ''' Holds "add" or "edit", set by F2 or F3, and tells txtFor's Enter which save to run.
    ''' </summary>
    Dim meAs As String
    ''' <summary>
    ''' The sid of the row being edited or deleted, kept as text. addSeries also overwrites it with
    ''' the newly computed sid.
    ''' </summary>
    Dim mySeriesCode As String

    ''' <summary>
    ''' Attaches each instance to the MDI parent as it is constructed, so it opens as an MDI child,
    ''' and shows mainform.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Align must run first because Load_Series reads the colour fields that Align fills.
    ''' </summary>
    Private Sub MultiSeriesForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Align()
        Load_Series()
    End Sub

    Sub Align()
        Try
            Dim ColorMenu As ColorMenuModule.ColorMenu

            ' Picks a colour set from how many MDI children are open: 0 gives Window1, 1 gives
            ' Window2, and so on up to 6 giving Window7. With seven or more, no case matches and
            ' the shared colour values already in place are kept.
            Select Case Application.OpenForms().OfType(Of Form).Where(Function(openForm) openForm.IsMdiChild).Count
                Case 0
                    ColorMenu = ColorMenuModule.ColorMenu.Window1
                    Load_Color_From_ColorMenu(ColorMenu)
                Case 1
                    ColorMenu = ColorMenuModule.ColorMenu.Window2
                    Load_Color_From_ColorMenu(ColorMenu)
                Case 2
                    ColorMenu = ColorMenuModule.ColorMenu.Window3
                    Load_Color_From_ColorMenu(ColorMenu)
                Case 3
                    ColorMenu = ColorMenuModule.ColorMenu.Window4
                    Load_Color_From_ColorMenu(ColorMenu)
                Case 4
                    ColorMenu = ColorMenuModule.ColorMenu.Window5
                    Load_Color_From_ColorMenu(ColorMenu)
                Case 5
                    ColorMenu = ColorMenuModule.ColorMenu.Window6
                    Load_Color_From_ColorMenu(ColorMenu)
                Case 6
                    ColorMenu = ColorMenuModule.ColorMenu.Window7
                    Load_Color_From_ColorMenu(ColorMenu)
            End Select
            colorMybaseBack = ColorFormBack
            colorMybaseFore = ColorTextFore
            colorMybaseSelectedBack = ColorSelectedBack
            colorMybaseSelectedFore = ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
            Me.Width = 380
            Me.Height = 400
            ' Beside a voucher entry form, the list opens at that form's voucher number box, 20
            ' pixels lower. Otherwise it sits near the right edge; for example, mainwidth 1366
            ' gives Left = 1366 - 380 - 65 = 921.
            If meLoadAs = "VoucherEntryForm" Then
                Me.Left = newVchForm(VFindex).txtVchNo.Left
                Me.Top = newVchForm(VFindex).txtVchNo.Top + 20
            Else
                Me.Left = mainwidth - Me.Width - 15 - 50
                Me.Top = 40
            End If
            Me.BackColor = colorMybaseBack
            ' The title starts at -2 and is stretched 20 pixels past the form width, so it
            ' overhangs both side edges.
            lblTitle.Left = -2
            lblTitle.Width = Me.Width + 20
            lblTitle.Top = -1

            panelFooter.Left = 0
            panelFooter.Width = Me.Width
            panelFooter.Top = Me.Height - panelFooter.Height

            ' panelMain fills the space between the title and the footer, overlapping each by one
            ' pixel. The grid sits 20 pixels in, which makes it 340 wide at the fixed form width
            ' of 380.
            panelMain.Left = 0
            panelMain.Top = lblTitle.Height - 1
            panelMain.Width = Me.Width
            panelMain.Height = panelFooter.Top - panelMain.Top + 1
            DGV.Left = 20
            DGV.Top = 20
            DGV.Width = Me.Width - 40
            DGV.Height = 280
            ' The create/modify panel is centred here and hidden. Shadow centres it again each
            ' time it is shown.
            panelCreateSeries.Left = (Me.Width - panelCreateSeries.Width) / 2
            panelCreateSeries.Top = (Me.Height - panelCreateSeries.Height) / 2
            panelCreateSeries.Visible = False
            panelShadow.Visible = False
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub Load_Series()
        Try

            SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, Me.BackColor, "Courier New", colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 5)
            ' Alternate rows are 10 darker per channel than the form background; for example,
            ' (240,240,240) becomes (230,230,230). RGB builds an OLE colour value, which FromOle
            ' turns back into a Color.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
            Dim cn As New OleDb.OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = cn
            ' OleDb binds ? markers by position, so the parameters must be added in this order:
            ' book, then type.
            cmd.CommandText = "select * from vchSer" & " where serBook=? and serType=?" & " order by serFor"
            cmd.Parameters.AddWithValue("@serBook", myBook)
            cmd.Parameters.AddWithValue("@serType", myType)
            Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmd)
            Dim ds As DataSet = New DataSet()
            ' The connection is closed in Finally even when the fill throws. The exception then
            ' reaches the outer Catch and is shown.
            Try
                da.Fill(ds, "ser")
            Finally
                cn.Close()
            End Try
            ' When no series exist for this book and type, nothing below runs and the grid is
            ' cleared.
            If ds.Tables("ser").Rows.Count > 0 Then
                ' A synthetic SELECT ALL row is appended after the ordered rows, so it comes last.
                ' Its sid of 0 and empty ser are what Enter, F3 and Delete read when that row is
                ' current.
                ds.Tables("ser").Rows.Add()
                Dim dr As DataRow = ds.Tables("ser").Rows(ds.Tables("ser").Rows.Count - 1)
                dr("ser") = ""
                dr("serFor") = "SELECT ALL"
                dr("serBook") = myBook
                dr("serType") = myType
                dr("sid") = 0

                ' Binding the table creates one column per field. All of them are hidden, and only
                ' ser, serFor and (in multi mode) check are shown again.
                DGV.DataSource = ds.Tables("ser")
                For k As Integer = 0 To DGV.ColumnCount - 1
                    DGV.Columns(k).Visible = False
                Next

                DGV.RowTemplate.Height = 25

                ' Multi mode narrows serFor to 150 to leave room for the 50-wide check column;
                ' other modes give serFor 200.
                If meLoadAs = "multi" Then
                    Dim dtCol As New DataGridViewCheckBoxColumn
                    dtCol.Name = "check"
                    ' The unbound check column is added only once. The Contains test stops a
                    ' reload from adding a second one.
                    If Not DGV.Columns.Contains("check") Then DGV.Columns.Add(dtCol)
                    DGV.Columns("check").Visible = True
                    DGV.Columns("check").DisplayIndex = 0
                    DGV.Columns("check").Width = 50
                    DGV.Columns("ser").Width = 140
                    DGV.Columns("serFor").Width = 150
                Else
                    DGV.Columns("ser").Width = 140
                    DGV.Columns("serFor").Width = 200
                End If


                DGV.Columns("ser").Visible = True
                DGV.Columns("ser").DisplayIndex = 1
                DGV.Columns("ser").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                DGV.Columns("serFor").Visible = True
                DGV.Columns("serFor").DisplayIndex = 2
                DGV.Columns("serFor").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ' In voucher mode the top row is removed whenever more than one row is present.
                If meLoadAs = "voucher" And DGV.Rows.Count > 1 Then
                    DGV.Rows.RemoveAt(0)
                End If

                ' Row 0 is made current and the grid focused, so keys act on a row straight after
                ' loading.
                DGV.CurrentCell = DGV.Rows(0).Cells("ser")
                DGV.Focus()

            Else
                DGV.DataSource = Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        Select Case e.KeyCode
            Case 13 'Enter Key
                ' In multi mode, Enter hands the checked series to the caller through
                ' selectSeries.
                If meLoadAs = "multi" Then
                    selectSeries()
                ElseIf meLoadAs = "VoucherEntryForm" Then
                    ' The voucher form receives the chosen series and the next number that
                    ' getNew_VoucherEntryNo gives for this book, type and series. It is re-enabled
                    ' and focused before this list closes.
                    newVchForm(VFindex).mySeries = DGV.Item("ser", DGV.CurrentRow.Index).Value
                    newVchForm(VFindex).vchno = getNew_VoucherEntryNo(myBook, myType, DGV.Item("ser", DGV.CurrentRow.Index).Value)
                    newVchForm(VFindex).txtVchNo.Text = newVchForm(VFindex).vchno
                    newVchForm(VFindex).Enabled = True
                    newVchForm(VFindex).txtVchNo.Focus()

                    ' Leaving pops the shared stacks: the list at vsIndex and the shade at
                    ' IndexShadow are closed, and both indexes drop by one. The other closing
                    ' branches repeat this pair.
                    newVoucherSeriesForm(vsIndex).Close()
                    vsIndex = vsIndex - 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow = IndexShadow - 1

                ElseIf meLoadAs = "AccountSingleEntryForm" Then
                    ' Book "R" fills the credit-side series and number of the single entry form;
                    ' any other book fills the debit side.
                    If myBook = "R" Then
                        newAcSEForm(SEindex).mySeriesCr = DGV.Item("ser", DGV.CurrentRow.Index).Value
                        newAcSEForm(SEindex).myVchContinueCr = getNew_VoucherEntryNo(myBook, myType, DGV.Item("ser", DGV.CurrentRow.Index).Value)
                        newAcSEForm(SEindex).txtVchNo.Text = newAcSEForm(SEindex).myVchContinueCr
                    Else
                        newAcSEForm(SEindex).mySeriesDr = DGV.Item("ser", DGV.CurrentRow.Index).Value
                        newAcSEForm(SEindex).myVchContinueDr = getNew_VoucherEntryNo(myBook, myType, DGV.Item("ser", DGV.CurrentRow.Index).Value)
                        newAcSEForm(SEindex).txtVchNo.Text = newAcSEForm(SEindex).myVchContinueDr
                    End If
                    newAcSEForm(SEindex).Enabled = True
                    newAcSEForm(SEindex).txtVchNo.Focus()

                    newVoucherSeriesForm(vsIndex).Close()
                    vsIndex = vsIndex - 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow = IndexShadow - 1

                ElseIf meLoadAs = "Selectperiodform" Then

                    ' With no rows, or when the current serFor trims to "Select All", the period
                    ' form gets an empty series. Otherwise it gets the trimmed code of the current
                    ' row.
                    If DGV.Rows.Count = 0 OrElse Trim(DGV.Item("serFor", DGV.CurrentRow.Index).Value) = "Select All" Then
                        newSelectPeriodForm(spIndex).mySeries = ""
                    Else
                        newSelectPeriodForm(spIndex).mySeries = Trim(DGV.Item("ser", DGV.CurrentRow.Index).Value)
                    End If

                    newSelectPeriodForm(spIndex).Enabled = True
                    newVoucherSeriesForm(vsIndex).Close()
                    vsIndex = vsIndex - 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow = IndexShadow - 1
                    ' _Call_EntryBook runs only after this list and its shade are closed and the
                    ' indexes are lowered.
                    newSelectPeriodForm(spIndex)._Call_EntryBook("datewise")
                End If
            Case 27 'Escape Key
                If meLoadAs = "multi" Then
                    ' Escape in multi mode acts only for the import/export form. It clears that
                    ' book's series and label, sets its transfer box to NO and focuses that box.
                    If meLoadFrom = DataImportExportForm.Name Then
                        DataImportExportForm.Enabled = True
                        If myBook = "R" Then
                            DataImportExportForm.mySeriesRec = String.Empty
                            DataImportExportForm.lblReceipt.Text = String.Empty
                            DataImportExportForm.txtTfReceipt.Text = "NO"
                            DataImportExportForm.txtTfReceipt.Focus()

                        ElseIf myBook = "P" Then
                            DataImportExportForm.mySeriesPay = String.Empty
                            DataImportExportForm.lblPayment.Text = String.Empty
                            DataImportExportForm.txtTfPayment.Text = "NO"
                            DataImportExportForm.txtTfPayment.Focus()

                        ElseIf myBook = "J" Then
                            DataImportExportForm.mySeriesJur = String.Empty
                            DataImportExportForm.lblJournal.Text = String.Empty
                            DataImportExportForm.txtTfJournal.Text = "NO"
                            DataImportExportForm.txtTfJournal.Focus()
                        End If

                        newVoucherSeriesForm(vsIndex).Close()
                        vsIndex = vsIndex - 1
                        newShadowForm(IndexShadow).Close()
                        IndexShadow = IndexShadow - 1
                    End If

                ElseIf meLoadAs = "VoucherEntryForm" Then
                    ' Escape from the voucher form re-enables it and returns to its date box
                    ' without setting a series.
                    newVchForm(VFindex).Enabled = True
                    newVchForm(VFindex).txtDate.Focus()
                    newVoucherSeriesForm(vsIndex).Close()
                    vsIndex = vsIndex - 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow = IndexShadow - 1
                ElseIf meLoadAs = "Selectperiodform" Then

                    newSelectPeriodForm(spIndex).Enabled = True
                    newSelectPeriodForm(spIndex).txtDateFrom.Focus()

                    newVoucherSeriesForm(vsIndex).Close()
                    vsIndex = vsIndex - 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow = IndexShadow - 1
                End If
            Case 113 'F2 Key
                ' F2 and F3 do nothing in multi mode. Both disable the grid until the panel is
                ' closed with Enter or Escape.
                If meLoadAs <> "multi" Then
                    meAs = "add"
                    txtFor.Text = ""
                    DGV.Enabled = False
                    Shadow("add")
                    txtSeries.Focus()
                End If
            Case 114 'F3 Key
                If meLoadAs <> "multi" Then
                    meAs = "edit"
                    DGV.Enabled = False
                    ' On Error Resume Next lets F3 carry on when there is no current row or a cell
                    ' is null; any field not filled keeps its earlier contents.
                    On Error Resume Next
                    mySeriesCode = DGV.Item("sid", DGV.CurrentRow.Index).Value
                    txtSeries.Text = DGV.Item("ser", DGV.CurrentRow.Index).Value
                    txtFor.Text = DGV.Item("serFor", DGV.CurrentRow.Index).Value
                    Shadow("edit")
                    txtSeries.Focus()
                End If
            Case Keys.Delete 'Delete Key
                ' A reply of 6 is the Yes answer of the Yes/No box. The grid is reloaded
                ' afterwards so the deleted row disappears.
                reply = MsgBox("Delete Series", MsgBoxStyle.YesNo)
                If reply = 6 Then 'Yes (Delete) 
                    mySeriesCode = DGV.Item("sid", DGV.CurrentRow.Index).Value
                    DeleteSeries()
                    Load_Series()
                End If

            Case Keys.Insert
                ' Insert only reports the latest voucher number and date for the current series;
                ' nothing is changed.
                Last_VoucherEntry(myBook, myType, DGV.Item("ser", DGV.CurrentRow.Index).Value)

        End Select
    End Sub

    Private Sub DGV_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim CHARS As Short
        Dim AscStr As Integer
        Dim Result As Integer
        Dim flag As Integer
        Dim i As Integer

        ' Each typed character either extends an incremental search held in lblSearch or, in multi
        ' mode, may run a check command.
        AscStr = Asc(e.KeyChar)
        ' In multi mode, +, -, *, / and space are commands and skip the search. In other modes
        ' they are searched like any other character.
        If Not (AscStr = 43 And meLoadAs = "multi") And Not (AscStr = 45 And meLoadAs = "multi") And Not (AscStr = 42 And meLoadAs = "multi") And Not (AscStr = 47 And meLoadAs = "multi") And Not (AscStr = 32 And meLoadAs = "multi") Then
            If AscStr <> 13 And AscStr <> 27 Then

                ' Backspace drops the last search character. Other characters, except Enter,
                ' Escape and code 18, are appended upper-cased; for example, typing a then b gives
                ' "AB".
                If AscStr = 8 Then
                    CHARS = Len(lblSearch.Text)
                    If CHARS > 0 Then
                        lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, CHARS - 1)
                    End If
                ElseIf AscStr <> 27 And AscStr <> 13 And AscStr <> 18 Then
                    lblSearch.Text = UCase(lblSearch.Text & Chr(AscStr))
                End If

                ' The first pass restores the normal colour on every row whose ser does not start
                ' with the search text. With empty text, every row is reset because Result > 0
                ' fails.
                For i = 0 To DGV.Rows.Count - 1 Step 1
                    Result = Len(Trim(lblSearch.Text))
                    If (Microsoft.VisualBasic.Left(DGV.Item("ser", i).Value, Result) = Trim(lblSearch.Text)) And (Result > 0) Then
                    Else
                        DGV.Rows(i).DefaultCellStyle.ForeColor = colorMybaseFore
                    End If
                Next

                ' The second pass makes the first prefix match current and scrolls it to seven
                ' rows below the top; for example, a match at row 10 shows row 3 first. Every
                ' match gets the highlight colour. With empty text, the zero-length prefix matches
                ' row 0, which becomes current.
                If AscStr <> 27 And AscStr <> 13 And AscStr <> 18 Then
                    Result = Len(Trim(lblSearch.Text))
                    For i = 0 To DGV.Rows.Count - 1 Step 1
                        If (Microsoft.VisualBasic.Left(DGV.Item("ser", i).Value, Result) = Trim(lblSearch.Text)) And (flag = 0) Then
                            DGV.Rows(i).Selected = True
                            DGV.CurrentCell = DGV.Rows(i).Cells("ser")
                            DGV.FirstDisplayedScrollingRowIndex = IIf(i > 7, i - 7, 0)
                            DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                            flag = 1
                        End If
                        If (Microsoft.VisualBasic.Left(DGV.Item("ser", i).Value, Result) = Trim(lblSearch.Text)) And (Result > 0) Then
                            DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                        End If
                    Next
                    ' A prefix that matches nothing shows a message and loses its last character,
                    ' so the text returns to the prefix typed before.
                    If (flag <> 1) And (Result > 0) Then
                        MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                        CHARS = Len(lblSearch.Text)
                        If CHARS > 0 Then
                            lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, CHARS - 1)
                        End If
                    End If
                End If
            End If
        End If

        ' Check commands act on the current row and then step down one row, unless the current row
        ' is the last.
        If meLoadAs = "multi" Then
            If AscStr = 43 Then 'select current row (+ plus)
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If

            If AscStr = 45 Then 'Deselect current Row(-minus)
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            ' Space toggles the check; an unset cell counts as unchecked and so becomes checked.
            If AscStr = 32 Then 'Select Current Row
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
            ' The * key checks every row, including the SELECT ALL row, and leaves the current row
            ' where it is.
            If AscStr = 42 Then 'select all
                For i = 0 To DGV.Rows.Count - 1 Step 1
                    DGV.Rows(i).Cells("check").Value = True
                Next i
                Exit Sub
            End If

            If AscStr = 47 Then 'deselect all
                For i = 0 To DGV.Rows.Count - 1 Step 1
                    DGV.Rows(i).Cells("check").Value = False
                Next i
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs the same prefix search as the second pass of DGV_KeyPress, but against a column named
    ''' parnam, with the shared X holding the prefix length. The first match becomes current, and
    ''' the last search character is dropped when nothing matches.
    ''' </summary>
    Sub DirectSerch()
        Dim CHARS As Short
        Dim flag As Short
        Dim i As Integer
        X = Len(Trim(lblSearch.Text))
        For i = 0 To DGV.Rows.Count - 1 Step 1
            If (Microsoft.VisualBasic.Left(DGV.Item("parnam", i).Value, X) = Trim(lblSearch.Text)) And (flag = 0) Then
                DGV.Rows(i).Selected = True
                DGV.CurrentCell = DGV.Rows(i).Cells("parnam")
                DGV.FirstDisplayedScrollingRowIndex = IIf(i > 7, i - 7, 0)
                DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                flag = 1
            End If
            If (Microsoft.VisualBasic.Left(DGV.Item("parnam", i).Value, X) = Trim(lblSearch.Text)) And (X > 0) Then
                DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
            End If
        Next
        If (flag <> 1) And (X > 0) Then
            MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
            CHARS = Len(lblSearch.Text)
            If CHARS > 0 Then
                lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, CHARS - 1)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Enter moves from the series code to its description. Escape hides the panel without saving,
    ''' clears the code and returns to the grid, leaving txtFor as typed.
    ''' </summary>
    Private Sub txtArea_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSeries.KeyDown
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

    ''' <summary>
    ''' Enter saves according to meAs, hides the panel and reloads the grid so the change shows.
    ''' Escape discards the input.
    ''' </summary>
    Private Sub txtFor_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFor.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If meAs = "add" Then
                    addSeries()
                ElseIf meAs = "edit" Then
                    updateSeries()
                End If

                panelCreateSeries.Visible = False
                panelShadow.Visible = False
                txtSeries.Text = ""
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
    End Sub

    ''' <summary>
    ''' Inserts a vchSer row from the panel fields, with sid one above the highest existing sid; for
    ''' example, a highest sid of 7 gives 8. An empty table starts at 2.
    ''' </summary>
    Sub addSeries()
        Using cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        Dim sql As String = String.Empty
        If DataFrom = "server" Then
            sql = "SELECT top 1 sid FROM vchSer order by sid desc"
        Else
            sql = "select top 1 sid from vchSer order by sid desc"
        End If
        Dim da = New OleDb.OleDbDataAdapter(sql, cn)
        Dim ds As DataSet = New DataSet()
        da.Fill(ds, "ser")


        If ds.Tables("ser").Rows.Count > 0 Then
            ' Val reads the stored sid as a number, so the +1 is arithmetic and not text
            ' concatenation.
            mySeriesCode = Val(ds.Tables("ser").Rows(0).Item("sid").ToString) + 1
        Else
            mySeriesCode = "2"
        End If

        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        cmd.Connection = cn
        ' The five parameters bind by position to the ? markers, so their order must follow the
        ' column list.
        cmd.CommandText = "insert into vchSer(sid,ser,serFor,serbook,sertype) values(?,?,?,?,?)"
        cmd.Parameters.AddWithValue("@sid", mySeriesCode)
        cmd.Parameters.AddWithValue("@ser", txtSeries.Text)
        cmd.Parameters.AddWithValue("@serFor", txtFor.Text)
        cmd.Parameters.AddWithValue("@serBook", myBook)
        cmd.Parameters.AddWithValue("@serType", myType)
        cmd.ExecuteNonQuery()
        cn.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Renames the series whose sid is mySeriesCode, but only within the current book and type.
    ''' When the SELECT ALL row was being edited, sid 0 is used.
    ''' </summary>
    Sub updateSeries()
        Using cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "update vchSer set ser=?,serFor=? where serBook=? and serType=? and sid=?"
        cmd.Parameters.AddWithValue("@ser", txtSeries.Text)
        cmd.Parameters.AddWithValue("@serFor", txtFor.Text)
        ' A Nothing book or type is replaced by an empty string, so the parameter always carries a
        ' value.
        cmd.Parameters.AddWithValue("@serBook", If(myBook, String.Empty))
        cmd.Parameters.AddWithValue("@serType", If(myType, String.Empty))
        ' Val turns the text sid into a number, so a blank code becomes 0.
        cmd.Parameters.AddWithValue("@sid", Val(mySeriesCode))
        cmd.ExecuteNonQuery()
        cn.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Deletes the row whose sid is mySeriesCode, limited to the current book and type. With SELECT
    ''' ALL current, the sid used is 0.
    ''' </summary>
    Sub DeleteSeries()
        Using cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "delete from vchSer where [serbook]=? and [sertype]=? and sid=?"
        cmd.Parameters.AddWithValue("@serBook", If(myBook, String.Empty))
        cmd.Parameters.AddWithValue("@serType", If(myType, String.Empty))
        cmd.Parameters.AddWithValue("@sid", Val(mySeriesCode))
        cmd.ExecuteNonQuery()
        cn.Close()
        End Using
    End Sub
    ''' <summary>
    ''' Builds the result text and hands it to the form named in meLoadFrom. In multi mode, checked
    ''' rows become a quoted comma list (for example, A and B checked give 'A','B'), and with none
    ''' checked the current row alone is quoted. In any other mode, the current row's code is passed
    ''' unquoted.
    ''' </summary>
    Private Sub selectSeries()
        Dim serNo As String = String.Empty
        If meLoadAs = "multi" Then
            For i As Integer = 0 To DGV.Rows.Count - 1 Step 1
                If DGV.Item("check", i).Value = True Then
                    serNo = serNo & "'" & DGV.Item("ser", i).Value & "',"
                End If
            Next
            If serNo.Length = 0 Then
                serNo = "'" & DGV.Item("ser", DGV.CurrentRow.Index).Value & "',"
            End If
        End If
        If serNo.Length > 0 Then
            ' Mid keeps everything except the trailing comma, so "'A','B'," becomes "'A','B'".
            serNo = Microsoft.VisualBasic.Mid(serNo, 1, Len(serNo) - 1)
        Else
            serNo = DGV.Item("ser", DGV.CurrentRow.Index).Value & ""
        End If

        ' For the import/export form, the series goes to the current book's field. Focus then
        ' moves to the next book's transfer box, or to the export button after the journal book.
        If meLoadFrom = DataImportExportForm.Name Then
            DataImportExportForm.Enabled = True
            If myBook = "R" Then
                DataImportExportForm.mySeriesRec = serNo
                DataImportExportForm.lblReceipt.Text = serNo
                DataImportExportForm.txtTfPayment.Focus()

            ElseIf myBook = "P" Then
                DataImportExportForm.mySeriesPay = serNo
                DataImportExportForm.lblPayment.Text = serNo
                DataImportExportForm.txtTfJournal.Focus()

            ElseIf myBook = "J" Then
                DataImportExportForm.mySeriesJur = serNo
                DataImportExportForm.lblJournal.Text = serNo
                DataImportExportForm.btnExport.Focus()
            End If
            newVoucherSeriesForm(vsIndex).Close()
            vsIndex = vsIndex - 1
            newShadowForm(IndexShadow).Close()
            IndexShadow = IndexShadow - 1
        ElseIf meLoadFrom = "DailyMrReportForm" Then
            DailyMrReportForm.mySeries = serNo
            Me.Close()
            ShadowForm3.Close()
            mainform.Refresh()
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
            DailyPartyReportForm.mySeries = serNo
            Me.Close()
            ShadowForm3.Close()
            mainform.Refresh()
            If DailyPartyReportForm.myReportType = "summary" Then
                DailyPartyReportForm.Do_Report()
            Else
                ' real carries the code handed to saveformload. ledIndex is raised before the new
                ' ledger form is stored in that slot.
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
            DailyGroupReportForm.mySeries = serNo

            Me.Close()
            ShadowForm3.Close()
            mainform.Refresh()
            If DailyGroupReportForm.myReportType = "summary" Then
                DailyGroupReportForm.Do_Report()
            Else
                Me.Enabled = False
                ShadowForm2.Close()
                ShadowForm2.Show()
                ItemGroupListForm.loadFor = "selectgroup"
                ItemGroupListForm.meCallFrom = "DailyGroupReportForm"
                ShadowForm2.ShadoAlign(ItemGroupListForm)
                ItemGroupListForm.DGV.Focus()
                ' An empty group list is closed at once, and focus returns to the report's
                ' from-date box.
                If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                    ItemGroupListForm.Close()
                    Me.Enabled = True
                    DailyGroupReportForm.txtDateFrom.Focus()
                End If
            End If
        ElseIf meLoadFrom = "DailySupplierReportForm" Then
            DailySupplierReportForm.mySeries = serNo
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
            DailyDayMonthBillWiseReportForm.mySeries = serNo
            Me.Close()
            ShadowForm3.Close()
            mainform.Refresh()
            ' For any store setting other than "01", a store picker opens and is closed at once if
            ' it has no rows. Otherwise the report runs with an empty store.
            If Setting.Store <> "01" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                MultiStoreForm.meLoadAs = "DailyDayMonthBillWiseReportForm"
                MultiStoreForm.meCallTo = DailyDayMonthBillWiseReportForm
                MultiStoreForm.meFocusTo = DailyDayMonthBillWiseReportForm.btnPreviewReport
                ShadowForm3.ShadoAlign(MultiStoreForm)
                MultiStoreForm.DGV.Focus()
                If MultiStoreForm.DGV.Rows.Count <= 0 Then
                    MultiStoreForm.Close()
                End If
            Else
                DailyDayMonthBillWiseReportForm.myStore = ""
                DailyDayMonthBillWiseReportForm.Show()
                DailyDayMonthBillWiseReportForm.Report(DailyDayMonthBillWiseReportForm.print)
            End If

        ElseIf meLoadFrom = "DailyDiscountStatementForm" Then
            DailyDiscountStatementForm.mySeries = serNo
            Me.Close()
            ShadowForm3.Close()
            mainform.Refresh()
            ' Here a store setting of "01" skips the store picker and goes straight to the group
            ' list.
            If Setting.Store <> "01" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                MultiStoreForm.meLoadAs = "DailyDiscountStatementForm"
                MultiStoreForm.meCallTo = DailyDiscountStatementForm
                MultiStoreForm.meFocusTo = DailyDiscountStatementForm.btnPreviewReport
                ShadowForm3.ShadoAlign(MultiStoreForm)
                MultiStoreForm.DGV.Focus()
                If MultiStoreForm.DGV.Rows.Count <= 0 Then
                    MultiStoreForm.Close()
                End If
            Else
                ShadowForm2.Close()
                ShadowForm2.Show()
                ItemGroupListForm.loadFor = "selectgroup"
                ItemGroupListForm.meCallFrom = "DailyDiscountStatementForm"
                ShadowForm2.ShadoAlign(ItemGroupListForm)
                ItemGroupListForm.DGV.Focus()
            End If
        ElseIf meLoadFrom = "SalePurchaseRegisterPrintForm" Then
            SalePurchaseRegisterPrintForm.mySeries = serNo
            Me.Close()
            ShadowForm3.Close()
            mainform.Refresh()
            ' The register print form is only re-enabled and focused on its party field; no report
            ' runs from here.
            SalePurchaseRegisterPrintForm.Enabled = True
            SalePurchaseRegisterPrintForm.txtPartyReport.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Centres the create/modify panel and places panelShadow, the same size, 15 pixels right and
    ''' down behind it. For example, a form width of 380 and a panel width of 300 give a panel left
    ''' of 40 and a shade left of 55. tp picks the title, and any other tp shows nothing.
    ''' </summary>
    Private Sub Shadow(ByVal tp As String)
        If tp = "add" Then
            panelCreateSeries.Left = (Me.Width - panelCreateSeries.Width) / 2
            panelCreateSeries.Top = (Me.Height - panelCreateSeries.Height) / 2
            panelShadow.Width = panelCreateSeries.Width
            panelShadow.Height = panelCreateSeries.Height
            panelShadow.Left = panelCreateSeries.Left + 15
            panelShadow.Top = panelCreateSeries.Top + 15
            panelShadow.Visible = True
            panelCreateSeries.Visible = True
            panelCreateSeries.BringToFront()
            Label2.Text = "CREATE SERIES"

        ElseIf tp = "edit" Then

            panelCreateSeries.Left = (Me.Width - panelCreateSeries.Width) / 2
            panelCreateSeries.Top = (Me.Height - panelCreateSeries.Height) / 2
            panelShadow.Width = panelCreateSeries.Width
            panelShadow.Height = panelCreateSeries.Height
            panelShadow.Left = panelCreateSeries.Left + 15
            panelShadow.Top = panelCreateSeries.Top + 15
            panelShadow.Visible = True
            panelCreateSeries.Visible = True
            panelCreateSeries.BringToFront()
            Label2.Text = "MODIFY SERIES"

        End If

    End Sub

    ''' <summary>
    ''' Shows the highest non-blank voucher number for the book and type, optionally only numbers
    ''' starting with series, together with its date as dd-MMM-yyyy. Ordering is by text, so "A9"
    ''' ranks above "A10". Nothing is shown when no voucher matches, and any exception ends the
    ''' method without a message.
    ''' </summary>
    Sub Last_VoucherEntry(ByRef bok As String, ByRef typ As String, Optional ByVal series As String = "")
        Dim msg As String = String.Empty
        Try
            Dim cn As New OleDb.OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            Dim s As String
            s = "SELECT TOP 1 vchno,E_DATE from vouchers where [book]=? and [type]=? and ltrim(rtrim(vchno))<>'' "
            If series <> "" Then
                ' The prefix length is written into the SQL while the series text itself is bound;
                ' for example, series AB gives mid(vchno,1,2)=?.
                s = s & "and mid(vchno,1," & Len(series) & ")=? order by vchno desc"
            Else
                s = s & " order by vchno desc"
            End If
            Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(s, cn)
            da.SelectCommand.Parameters.AddWithValue("@book", If(bok, String.Empty))
            da.SelectCommand.Parameters.AddWithValue("@type", If(typ, String.Empty))
            ' The series parameter is added only when its marker was added, so the positional
            ' parameters match the markers one to one.
            If series <> "" Then
                da.SelectCommand.Parameters.AddWithValue("@series", series)
            End If
            Dim ds As DataSet = New DataSet()
            da.Fill(ds, "mdis_Table")
            cn.Close()
            If ds.Tables("mdis_Table").Rows.Count > 0 Then
                msg = ds.Tables("mdis_table").Rows(0).Item("vchno").ToString.Trim & " on Date: " & Format(Convert.ToDateTime(ds.Tables("mdis_table").Rows(0).Item("e_date")), "dd-MMM-yyyy")
            End If
            If msg.Length > 0 Then
                MsgBox(msg)
            End If
        Catch ex As Exception

        End Try


    End Sub

End Class
