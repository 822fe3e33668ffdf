''' <summary>
''' Shows a popup grid with each month of the financial year and its calendar year, lets the user
''' jump to a month by typing its first letters, and passes the choice back to the form that opened
''' it. On load, Align picks a colour set from the number of open MDI children and lays out the
''' panels, then Load_Ledgers fills the month rows and, when meLoadAs is "multiselect", adds a check
''' column. DGV_KeyPress keeps the typed prefix in lblSearch and highlights matching rows. Enter and
''' Escape in DGV_KeyDown close newSelectionListForm(sltIndex) and newShadowForm(IndexShadow) and
''' decrement both shared indexes, so the caller must have set them before keys reach the grid.
''' </summary>
Public Class MonthSelectionForm
    ''' <summary>
    ''' "multiselect" turns on the check column and the +, -, space, * and / command keys; any other
    ''' value gives single selection.
    ''' </summary>
    Public meLoadAs As String
    Public meCallTo As Form
    Public meFocusTo
    ''' <summary>
    ''' Read by Name on every Enter and Escape in DGV_KeyDown, so it has to be assigned before the
    ''' grid receives keys.
    ''' </summary>
    Public meLoadFrom As Form
    Public myListLoadType As String
    Public mySGcode As String
    Public myTitle As String

    Dim MyledgerName As String
    Dim MyLedgerId As String
    Dim MyLedgerOrdno As String

    Dim colorMybaseBack As Color
    Dim colorMybaseFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color

    Public myFieldName As String
    Public myExtraFieldName As String
    Public myTableName As String
    Public myGroupBy As String
    Public myWhereCondition As String
    ''' <summary>
    ''' Filled by selectStation as single-quoted month names joined by commas, e.g. 'April','May'.
    ''' </summary>
    Dim CityList As String = String.Empty

    Private Sub MonthSelectionForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Align()
        Load_Ledgers()
    End Sub

    Sub Align()
        Try
            Dim formcount As Integer
            ' The count picks the palette: 0 to 6 children map to Window1 to Window7, and 7 or
            ' more skips the load and keeps whatever global colours are already set.
            formcount = (From openForm In Application.OpenForms.Cast(Of Form)() Where openForm.IsMdiChild).Count()

            If formcount = 0 Then
                Load_Color_From_ColorMenu(ColorMenu.Window1)
            ElseIf formcount = 1 Then
                Load_Color_From_ColorMenu(ColorMenu.Window2)
            ElseIf formcount = 2 Then
                Load_Color_From_ColorMenu(ColorMenu.Window3)
            ElseIf formcount = 3 Then
                Load_Color_From_ColorMenu(ColorMenu.Window4)
            ElseIf formcount = 4 Then
                Load_Color_From_ColorMenu(ColorMenu.Window5)
            ElseIf formcount = 5 Then
                Load_Color_From_ColorMenu(ColorMenu.Window6)
            ElseIf formcount = 6 Then
                Load_Color_From_ColorMenu(ColorMenu.Window7)
            End If

            ' The globals are copied into fields here, and the rest of the form reads the fields
            ' rather than the globals.
            colorMybaseBack = ColorFormBack
            colorMybaseFore = ColorTextFore
            colorMybaseSelectedBack = ColorSelectedBack
            colorMybaseSelectedFore = ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

            Me.Width = 380
            Me.Height = 470
            ' Places the form 65 pixels in from the right of mainwidth, e.g. mainwidth 1366 gives
            ' Left = 1366 - 380 - 65 = 921.
            Me.Left = mainwidth - Me.Width - 15 - 50
            Me.Top = 40
            Me.BackColor = colorMybaseBack

            lblTitle.Left = -2
            lblTitle.Width = Me.Width + 20
            lblTitle.Top = -1

            If myTitle IsNot Nothing Then
                If myTitle.Length > 0 Then
                    lblTitle.Text = myTitle
                End If
            End If

            panelSearch.Left = 0
            panelSearch.Top = Me.Height - panelSearch.Height + 1
            panelSearch.Width = Me.Width

            panelMain.Left = 0
            panelMain.Top = lblTitle.Height - 1
            panelMain.Width = Me.Width
            ' The main panel fills the space from just under the title to the top of the search
            ' panel, overlapping each by one pixel.
            panelMain.Height = panelSearch.Top - panelMain.Top + 1

            DGV.Left = 5
            DGV.Top = 5
            DGV.Width = Me.Width - 10
            ' Rounds down to a multiple of the 28-pixel row height set in Load_Ledgers so no
            ' partial row shows, e.g. a panel height of 380 gives Int(340 / 28) = 12 rows, 336
            ' pixels.
            DGV.Height = Int((panelMain.Height - 40) / 28) * 28

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub Load_Ledgers()
        Try
            FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 7)

            ' Alternate rows are 5 units lighter per channel than the form;
            ' ColorTranslator.FromOle reads the BGR-ordered integer that RGB returns.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R + 5, Me.BackColor.G + 5, Me.BackColor.B + 5))

            Dim dsdata As New DataTable
            dsdata.Columns.Add("mth")
            dsdata.Columns.Add("yar")

            ' The counter runs from the start month number through that number plus the months
            ' between the two dates, e.g. a year starting in April and ending the next March gives
            ' i from 4 to 15.
            For i As Integer = Month(financialyearfrom) To DateDiff(DateInterval.Month, financialyearfrom, financialyearto) + Month(financialyearfrom)
                dsdata.Rows.Add()
                Dim dr As DataRow = dsdata.Rows(dsdata.Rows.Count - 1)
                ' Values of 13 and above wrap into the closing calendar year, so 13 to 15 become
                ' January to March of financialyearto.
                If i < 13 Then
                    ' Full month names are stored because the prefix search in DGV_KeyPress
                    ' matches against this column.
                    dr("mth") = MonthName(i, False)
                    dr("yar") = Year(financialyearfrom)
                Else
                    dr("mth") = MonthName(i - 12, False)
                    dr("yar") = Year(financialyearto)
                End If
                dr = Nothing
            Next

            DGV.DataSource = dsdata

            ' Every bound column is hidden first and only mth is shown again further down, so yar
            ' gets a width but stays hidden.
            For i = 0 To DGV.ColumnCount - 1
                DGV.Columns(i).Visible = False
            Next

            DGV.RowTemplate.Height = 28

            If meLoadAs = "multiselect" Then
                ' The check column is added after binding, so it is unbound and its values live
                ' only in the grid rows.
                Dim dgvcheckColumn As DataGridViewColumn = New DataGridViewCheckBoxColumn()
                dgvcheckColumn.Name = "check"
                DGV.Columns.Add(dgvcheckColumn)
                DGV.Columns("check").Visible = True
                DGV.Columns("check").DisplayIndex = 0
                DGV.Columns("check").Width = 50

                DGV.Columns("mth").DisplayIndex = 1
                DGV.Columns("mth").Width = DGV.Width / 2

                DGV.Columns("yar").DisplayIndex = 2
                DGV.Columns("yar").Width = DGV.Width / 2
            Else
                DGV.Columns("mth").DisplayIndex = 1
                DGV.Columns("mth").Width = DGV.Width / 2

                DGV.Columns("yar").DisplayIndex = 2
                DGV.Columns("yar").Width = DGV.Width / 2
            End If

            DGV.Columns("mth").Visible = True
            DGV.Columns("mth").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            ' Starts the cursor on the first month so Enter works at once without any typing.
            DGV.CurrentCell = DGV.Rows(0).Cells("mth")
            DGV.Focus()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        Dim pressedKey As Keys = e.KeyCode
        If pressedKey = Keys.Enter And DGV.Rows.Count > 0 Then
            If meLoadAs = "multiselect" Then
                selectStation()
            ElseIf meLoadFrom.Name = singleledgerform.Name Then
                newSingleLedgerDisplayForm(slIndex).Enabled = True
                newSingleLedgerDisplayForm(slIndex).myGene1 = DGV.Item("mth", DGV.CurrentRow.Index).Value
                newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()
                newSingleLedgerDisplayForm(slIndex).DGV.Focus()

                newSelectionListForm(sltIndex).Close()
                sltIndex -= 1
                newShadowForm(IndexShadow).Close()
                IndexShadow -= 1
            End If
        End If
        ' Escape closes the same pair of forms whatever the caller, since both branches are empty.
        If pressedKey = Keys.Escape Then
            If meLoadFrom.Name = CrmCustomerListForm.Name Then

            Else

            End If
            newSelectionListForm(sltIndex).Close()
            sltIndex -= 1
            newShadowForm(IndexShadow).Close()
            IndexShadow -= 1
        End If
        ' Leaving Handled False lets the grid still apply its own Enter and Escape handling after
        ' this code.
        e.Handled = False
    End Sub

    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim keyAscii As Integer
        Dim searchLength As Integer
        Dim textLength As Short
        Dim i As Integer
        Dim Found As Integer

        keyAscii = Asc(e.KeyChar)

        ' These are characters, not arrow keys: & ( " ! never touch the search, and in multiselect
        ' + - * / and space are kept as commands for the block at the end.
        If keyAscii = 38 Or keyAscii = 40 Or keyAscii = 34 Or keyAscii = 33 Or (keyAscii = 43 And meLoadAs = "multiselect") Or (keyAscii = 45 And meLoadAs = "multiselect") Or (keyAscii = 42 And meLoadAs = "multiselect") Or (keyAscii = 47 And meLoadAs = "multiselect") Or (keyAscii = 32 And meLoadAs = "multiselect") Then

        Else

            ' Enter (13) and Escape (27) leave the search text unchanged.
            If keyAscii <> 13 And keyAscii <> 27 Then

                If keyAscii = 8 Then
                    textLength = Len(lblSearch.Text)
                    If textLength > 0 Then
                        lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, textLength - 1)

                    End If
                ElseIf keyAscii <> 27 And keyAscii <> 13 And keyAscii <> 38 And keyAscii <> 40 And keyAscii <> 37 And keyAscii <> 39 And keyAscii <> 46 And keyAscii <> 33 And keyAscii <> 34 And keyAscii <> 18 And keyAscii <> 92 And keyAscii <> 91 And keyAscii <> 35 And keyAscii <> 36 Then
                    lblSearch.Text = lblSearch.Text & Chr(keyAscii)

                End If

                ' Rows not matching the current prefix go back to the normal colour; with an empty
                ' prefix every row is reset.
                For i = 0 To DGV.Rows.Count - 1
                    searchLength = Len(Trim(lblSearch.Text))
                    If Microsoft.VisualBasic.Left(DGV.Item("mth", i).Value, searchLength) = Trim(lblSearch.Text) And searchLength > 0 Then
                    Else
                        DGV.Rows(i).DefaultCellStyle.ForeColor = colorMybaseFore
                    End If
                Next

                ' Same exclusion list as the append step, so characters that were not added to the
                ' search text do not rerun the search.
                If keyAscii <> 27 And keyAscii <> 13 And keyAscii <> 38 And keyAscii <> 40 And keyAscii <> 37 And keyAscii <> 39 And keyAscii <> 46 And keyAscii <> 33 And keyAscii <> 34 And keyAscii <> 18 And keyAscii <> 92 And keyAscii <> 91 And keyAscii <> 35 And keyAscii <> 36 Then
                    searchLength = Len(Trim(lblSearch.Text))
                    For i = 0 To DGV.Rows.Count - 1
                        ' Only the first matching row becomes current, scrolled to sit seven rows
                        ' down, e.g. a match at row 10 makes row 3 the first shown.
                        If Microsoft.VisualBasic.Left(DGV.Item("mth", i).Value, searchLength) = Trim(lblSearch.Text) And Found = 0 Then
                            DGV.Rows(i).Selected = True
                            DGV.CurrentCell = DGV.Rows(i).Cells("mth")

                            ' An empty prefix makes Left return "" for every row, so row 0 is
                            ' selected and no "Not found" message appears.
                            DGV.FirstDisplayedScrollingRowIndex = IIf(i > 7, i - 7, 0)
                            DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV

                            Found = 1
                        End If
                        If Microsoft.VisualBasic.Left(DGV.Item("mth", i).Value, searchLength) = Trim(lblSearch.Text) And searchLength > 0 Then
                            DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                        End If
                    Next
                    ' On no match the user is told and the character just typed is dropped, so
                    ' lblSearch keeps the last prefix that matched.
                    If Found <> 1 And searchLength > 0 Then MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")

                    If Found <> 1 And searchLength > 0 Then
                        textLength = Len(lblSearch.Text)
                        If textLength > 0 Then
                            lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, textLength - 1)

                        End If

                    End If

                End If
            End If
        End If


        ' In multiselect, + checks, - unchecks and space toggles the current row and then moves
        ' down one row, except on the last row; * checks all rows and / clears all.
        If meLoadAs = "multiselect" Then

            If keyAscii = 43 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If keyAscii = 45 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If keyAscii = 32 Then
                ' Reads the current check state so space flips it; an unchecked cell that was
                ' never set does not equal True, so it becomes checked.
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

            If keyAscii = 42 Then
                For i = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = True
                Next
                Exit Sub
            End If

            If keyAscii = 47 Then
                For i = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = False
                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs the same select-and-highlight step as DGV_KeyPress against lblSearch as it stands,
    ''' changing the text only when nothing matches.
    ''' </summary>
    Sub DirectSerch()
        Dim Found As Short
        Dim i As Integer
        Dim textLength As Short


        ' Left with a length of zero gives "", so an empty search selects row 0 and shows no
        ' message.
        X = Len(Trim(lblSearch.Text))
        For i = 0 To DGV.Rows.Count - 1
            If Microsoft.VisualBasic.Left(DGV.Item("mth", i).Value, X) = Trim(lblSearch.Text) And Found = 0 Then
                DGV.Rows(i).Selected = True
                DGV.CurrentCell = DGV.Rows(i).Cells("mth")

                DGV.FirstDisplayedScrollingRowIndex = IIf(i > 7, i - 7, 0)
                DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV

                Found = 1
            End If
            If Microsoft.VisualBasic.Left(DGV.Item("mth", i).Value, X) = Trim(lblSearch.Text) And X > 0 Then
                DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
            End If
        Next
        If Found <> 1 And X > 0 Then MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")

        If Found <> 1 And X > 0 Then
            textLength = Len(lblSearch.Text)
            If textLength > 0 Then
                lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, textLength - 1)

            End If

        End If
    End Sub

    ''' <summary>
    ''' Collects the checked months for the caller; with none checked, the current row alone is
    ''' used.
    ''' </summary>
    Private Sub selectStation()
        CityList = String.Empty
        For i = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", i).Value = True Then CityList = CityList & "'" & DGV.Item("mth", i).Value & "',"
        Next
        If CityList.Length > 0 Then
            ' Mid drops the trailing comma, e.g. 'April','May', becomes 'April','May'.
            CityList = Mid(CityList, 1, Len(CityList) - 1)
        Else
            CityList = "'" & DGV.Item("mth", DGV.CurrentRow.Index).Value & "'"
        End If
        ' Compared with a literal name, unlike the Name property comparisons in DGV_KeyDown; any
        ' other caller gets CityList built but no forms are closed.
        If meLoadFrom.Name = "CrmCustomerListForm" Then
            ' The customer list is reloaded and focused before the selection and shadow forms are
            ' closed and their indexes decremented.
            CrmCustomerListForm.Load_Customers()
            CrmCustomerListForm.DGV.Focus()
            newSelectionListForm(sltIndex).Close()
            sltIndex -= 1
            newShadowForm(IndexShadow).Close()
            IndexShadow -= 1
        End If
    End Sub
End Class
