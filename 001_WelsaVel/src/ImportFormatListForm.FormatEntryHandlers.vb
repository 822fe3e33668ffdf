' Keyboard and button handlers for a grid of saved import formats, used either to maintain formats
' (myWork "format") or to pick one and run an import (myWork "import"). DGV_KeyDown is the hub: F2
' and F3 open panelCreate for a new or edited format, Enter hands the chosen row to
' ImportFormatMenuForm or opens panelImport, and Escape returns to whichever form called this one.
' Format rows are written to the imMst table through OleDb using CompanyModule.connectionString.
' The import panel is filled in the order path, file type and check field, then btnImport_Click
' dispatches on myFormatFor. meAs, myFormatCode and myFormatName are form state shared between the
' grid handlers and the save and import routines.
Imports System.Data.OleDb

Partial Public Class ImportFormatListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows with a blank fname are ignored by Enter and F3, so empty grid lines never become the
    ''' current format.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape goes back to the caller: a transaction form is re-enabled directly, any other
            ' caller gets the item master menu redrawn behind a fresh ShadowForm.
            If meLoadAs = TransactionForm.Name Then
                newTranForm(TFindex).Enabled = True
                newTranForm(TFindex).DGV.Focus()
            Else
                ShadowForm.Close() : ShadowForm.Show()
                ImportItemMasterMenuForm.meLoadAs = myFormatFor
                ShadowForm.ShadoAlign(ImportItemMasterMenuForm)
                ImportItemMasterMenuForm.DGV.Focus()
            End If
            Me.Close()
        ElseIf e.KeyCode = Keys.Enter And myWork = "format" Then
            ' In format mode the whole form is disabled while ImportFormatMenuForm is open; the
            ' chosen code and name are copied into that form before it gets focus.
            If Trim(DGV("fname", DGV.CurrentRow.Index).Value).Length > 0 Then
                Me.Enabled = False
                myFormatCode = Trim(DGV("code", DGV.CurrentRow.Index).Value)
                myFormatName = Trim(DGV("fname", DGV.CurrentRow.Index).Value)
                ShadowForm1.Close() : ShadowForm1.Show()
                ImportFormatMenuForm.meLoadAs = myFormatFor
                ImportFormatMenuForm.meLoadFrom = Me.Name
                ImportFormatMenuForm.myFormatCode = myFormatCode
                ImportFormatMenuForm.myFormatName = myFormatName
                ImportFormatMenuForm.lblFormatName.Text = myFormatName
                ShadowForm1.ShadoAlign(ImportFormatMenuForm)
                ImportFormatMenuForm.DGV.Focus()
                e.Handled = True
            End If
        ElseIf e.KeyCode = Keys.Enter And myWork = "import" Then
            ' In import mode only the grid is disabled, and the row's line number is kept in
            ' myFormatLineNo for the import routines.
            If Trim(DGV("fname", DGV.CurrentRow.Index).Value).Length > 0 Then
                DGV.Enabled = False
                myFormatCode = Trim(DGV("code", DGV.CurrentRow.Index).Value)
                myFormatName = Trim(DGV("fname", DGV.CurrentRow.Index).Value)
                myFormatLineNo = Val(DGV("lineno", DGV.CurrentRow.Index).Value)
                lblFormatName.Text = myFormatName
                Shadow("import")
                txtPath.Focus()
                e.Handled = True
            End If
        ElseIf e.KeyCode = Keys.F2 And myWork = "format" Then
            ' meAs tells txtDetail_KeyDown whether Enter should insert a new format or update the
            ' one in myFormatCode.
            meAs = "new"
            DGV.Enabled = False
            Shadow("create")
            txtName.Focus()
        ElseIf e.KeyCode = Keys.F3 And myWork = "format" Then
            If Trim(DGV("fname", DGV.CurrentRow.Index).Value).Length > 0 Then
                meAs = "edit"
                DGV.Enabled = False
                Shadow("create")
                ' F3 loads the current row into panelCreate so the fields open pre-filled for
                ' editing.
                myFormatCode = Trim(DGV("code", DGV.CurrentRow.Index).Value)
                myFormatName = Trim(DGV("fname", DGV.CurrentRow.Index).Value)
                txtName.Text = myFormatName
                txtLineNo.Text = Trim(DGV("lineno", DGV.CurrentRow.Index).Value)
                txtName.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Incremental type-ahead search over the fldName column, with the typed text kept in
    ''' lblSearch.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim L, A, B As Integer
        A = Asc(e.KeyChar)


        ' JetLoad_KeyPress sees every key before the search does; character code 16 also starts
        ' Import_Transaction_CSV.
        Call JetLoad_KeyPress(A, sender, Me)
        If A = 16 Then
            Import_Transaction_CSV()
        End If
        ' In multiselect mode, space, '*', '-', '+' and '/' never reach the search and are not
        ' marked handled; they are left to other handlers.
        If Not ((meLoadAs = "multiselect" And A = 32) Or (meLoadAs = "multiselect" And A = 42) Or (meLoadAs = "multiselect" And A = 45) Or (meLoadAs = "multiselect" And A = 43) Or (meLoadAs = "multiselect" And A = 47)) Then

            ' Codes 13 and 27 leave the search text and highlighting untouched but are still
            ' marked handled below.
            If A = 13 Or A = 27 Then
                ''Do Nothing
            Else
                ' Backspace drops the last search character; on an empty search it changes
                ' nothing.
                If A = 8 Then

                    L = Len(lblSearch.Text)
                    If L > 0 Then
                        lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, L - 1)
                    End If


                Else
                    If A = 27 Then
                    ElseIf A = 13 Then
                    ElseIf A = 18 Then
                    Else
                        ' Other characters are appended and the whole text upper-cased, so
                        ' matching is against the upper-case prefix.
                        lblSearch.Text = UCase(lblSearch.Text + Chr(A))
                    End If
                End If

                ' First pass resets the colour of every row whose fldName does not start with the
                ' search text; a blank search resets all rows.
                For i = 0 To DGV.Rows.Count - 1
                    X = Len(Trim(lblSearch.Text))
                    If Microsoft.VisualBasic.Left(DGV(fldName, i).Value, X) = Trim(lblSearch.Text) And X > 0 Then
                    Else
                        DGV.Rows(i).DefaultCellStyle.ForeColor = myColor.colorMybaseTextFore
                    End If
                Next i
                If A = 27 Or A = 13 Or A = 18 Then
                Else
                    X = Len(Trim(lblSearch.Text))
                    For i = 0 To DGV.Rows.Count - 1
                        ' B marks that the first match has been found, so only the first matching
                        ' row is selected and made current, while every matching row is coloured.
                        ' For a match at row 10 the grid scrolls to row 7, keeping three rows of
                        ' context above it; rows 0 to 3 scroll to the top.
                        If Microsoft.VisualBasic.Left(DGV(fldName, i).Value, X) = Trim(lblSearch.Text) And B = 0 Then
                            DGV.Rows(i).Selected = True
                            DGV.CurrentCell = DGV.Rows(i).Cells(fldName)
                            DGV.FirstDisplayedScrollingRowIndex = IIf(i > 3, i - 3, 0)
                            If X > 0 Then
                                DGV.Rows(i).DefaultCellStyle.ForeColor = myColor.ColorMybaseSelectedForeDGV
                            End If
                            B = 1
                        End If
                        If Microsoft.VisualBasic.Left(DGV(fldName, i).Value, X) = Trim(lblSearch.Text) And X > 0 Then
                            DGV.Rows(i).DefaultCellStyle.ForeColor = myColor.ColorMybaseSelectedForeDGV
                        End If
                    Next i
                    ' When nothing matches, the message shows the failed text and its last
                    ' character is dropped. Typing "AB" with no row starting "AB" leaves the
                    ' search at "A".
                    If B <> 1 And X > 0 Then
                        MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                        L = Len(lblSearch.Text)
                        If L > 0 Then
                            lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, L - 1)
                        End If

                    End If
                End If
            End If
            ' Resetting A to 0 is what marks the key handled below; multiselect keys skip this and
            ' stay unhandled.
            A = 0
        End If

        If A = 0 Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Shared by the four text boxes so the field with focus shows white on blue.
    ''' </summary>
    Private Sub txtName_Enter(sender As Object, e As EventArgs) Handles txtName.Enter, txtLineNo.Enter, txtCheck.Enter, txtFileType.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub
    Private Sub txtName_Leave(sender As Object, e As EventArgs) Handles txtName.Leave, txtLineNo.Leave, txtCheck.Leave, txtFileType.Leave
        sender.ForeColor = Color.Blue
        ' On leaving, the box takes its container's back colour so it blends into the panel again.
        sender.BackColor = sender.Parent.BackColor
    End Sub
    ''' <summary>
    ''' Enter moves from the name to the line number field; Escape drops the create panel without
    ''' saving.
    ''' </summary>
    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtLineNo.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            panelCreate.Visible = False : panelShadow.Visible = False
            DGV.Enabled = True : DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter on the line number field saves: meAs picks insert or update, Load_DGV then reloads the
    ''' grid, and the panel is hidden and cleared for the next use.
    ''' </summary>
    Private Sub txtDetail_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLineNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            If meAs = "new" Then
                Add_Format() : Load_DGV()
                panelCreate.Visible = False : panelShadow.Visible = False
                txtName.Text = "" : txtLineNo.Text = ""
                DGV.Enabled = True : DGV.Focus()
            ElseIf meAs = "edit" Then
                update_Format() : Load_DGV()
                panelCreate.Visible = False : panelShadow.Visible = False
                txtName.Text = "" : txtLineNo.Text = ""
                DGV.Enabled = True : DGV.Focus()
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            panelCreate.Visible = False : panelShadow.Visible = False
            DGV.Enabled = True : DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' New code is the highest existing imMst code plus one, or 1 on an empty table; with top code
    ''' 7 the new format gets 8.
    ''' </summary>
    Private Sub Add_Format()
        Dim FCmd As OleDbCommand
        Dim FCn As OleDbConnection
        Dim FAdapter As OleDbDataAdapter
        Dim FDt As DataTable
        '---Get Max Code
        FCn = New OleDbConnection()
        FCn.ConnectionString = CompanyModule.connectionString
        FCn.Open()
        FCmd = New OleDbCommand
        FCmd.Connection = FCn
        ' "top 1 ... order by code desc" returns only the current maximum code.
        FCmd.CommandText = "select top 1 code from imMst order by code desc"
        FAdapter = New OleDbDataAdapter(FCmd)
        FDt = New DataTable
        FAdapter.Fill(FDt)
        If FDt.Rows.Count > 0 Then
            myFormatCode = FDt.Rows(0)("code") + 1
        Else
            myFormatCode = 1
        End If
        FCmd = New OleDbCommand
        FCmd.Connection = FCn
        ' OleDb binds "?" placeholders by position, so the AddWithValue calls must stay in the
        ' same order as the column list; the names given to them are not used for matching.
        FCmd.CommandText = "insert into imMst(code,fname,[lineno],ufor) values(?,?,?,?)"
        FCmd.Parameters.AddWithValue("@code", myFormatCode)
        FCmd.Parameters.AddWithValue("@fname", Trim(txtName.Text))
        FCmd.Parameters.AddWithValue("@lineno", Val(txtLineNo.Text))
        ' ufor stores which kind of data this format imports, taken from myFormatFor.
        FCmd.Parameters.AddWithValue("@ufor", myFormatFor)
        FCmd.ExecuteNonQuery()
        FCn.Close()
    End Sub
    ''' <summary>
    ''' Rewrites the name and line number of the format in myFormatCode; a failure is shown in a
    ''' message box and the connection is closed in Finally either way.
    ''' </summary>
    Private Sub update_Format()
        Dim UCmd As OleDbCommand
        Dim ucn As OleDbConnection
        ucn = New OleDbConnection()
        Try
        ucn.ConnectionString = CompanyModule.connectionString
        ucn.Open()
        UCmd = New OleDbCommand()
        UCmd.Connection = ucn
        ' Parameter order again follows the placeholders: fname, lineno, then the code in the
        ' where clause.
        UCmd.CommandText = "update imMst set fname=?,lineno=? where code=?"
        UCmd.Parameters.AddWithValue("@a", Trim(txtName.Text))
        UCmd.Parameters.AddWithValue("@b", Trim(txtLineNo.Text))
        UCmd.Parameters.AddWithValue("@c", Val(myFormatCode))
        UCmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Update Format")
        Finally
            ucn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Sizes panelShadow to match the chosen panel and offsets it 15 pixels right and down, so it
    ''' shows as a drop shadow behind the panel.
    ''' </summary>
    Private Sub Shadow(ByVal tp As String)
        If tp = "create" Then
            panelShadow.Width = panelCreate.Width
            panelShadow.Height = panelCreate.Height
            panelShadow.Left = panelCreate.Left + 15
            panelShadow.Top = panelCreate.Top + 15
            panelShadow.Visible = True
            panelCreate.Visible = True
            ' BringToFront keeps the panel above its shadow, since both are made visible.
            panelCreate.BringToFront()
        ElseIf tp = "import" Then
            panelShadow.Width = panelImport.Width
            panelShadow.Height = panelImport.Height
            panelShadow.Left = panelImport.Left + 15
            panelShadow.Top = panelImport.Top + 15
            panelShadow.Visible = True
            panelImport.Visible = True
            panelImport.BringToFront()
        End If
    End Sub
    Private Sub btnBrows_Enter(sender As Object, e As EventArgs) Handles btnBrows.Enter, btnImport.Enter, btnQuit.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnBrows_Leave(sender As Object, e As EventArgs) Handles btnBrows.Leave, btnImport.Leave, btnQuit.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Escape on any import-panel button behaves like Quit.
    ''' </summary>
    Private Sub btnBrows_KeyDown(sender As Object, e As KeyEventArgs) Handles btnBrows.KeyDown, btnImport.KeyDown, btnQuit.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnQuit_Click(btnQuit, New System.EventArgs())
            Exit Sub
        End If
    End Sub
    Private Sub btnBrows_Click(sender As Object, e As EventArgs) Handles btnBrows.Click
        Dim ofd As New OpenFileDialog
        Dim filename As String
        ' Format codes above 90000 browse for CSV files; all others browse for .xls files, both
        ' starting in the application's reports folder.
        If myFormatCode > 90000 Then
            ofd.Title = "Select CSV Format File to import"
            ofd.InitialDirectory = My.Application.Info.DirectoryPath & "\reports"
            ofd.Filter = "Excel Format File|*.CSV"
        Else
            ofd.Title = "Select Excel Format File to import"
            ofd.InitialDirectory = My.Application.Info.DirectoryPath & "\reports"
            ofd.Filter = "Excel Format File|*.xls"
        End If

        ofd.ShowDialog()
        ' The dialog result is not checked; a cancelled dialog leaves FileName empty, which clears
        ' txtPath.
        filename = ofd.FileName
        If filename.ToString.Length > 0 Then
            txtPath.Text = filename
            txtFileType.Focus()
        Else
            txtPath.Text = ""
        End If
    End Sub
    Private Sub txtPath_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPath.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnQuit_Click(btnQuit, New System.EventArgs())
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then
            txtFileType.Focus()
        End If
    End Sub
    Private Sub txtFileType_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFileType.KeyDown
        ' The allowed file types are passed to ChangeTextForAll as a comma-separated list with the
        ' pressed key; transactions are offered EXCEL only.
        If meLoadAs = "TRANSACTION" Then
            ChangeTextForAll(Me, e.KeyCode, txtFileType, "EXCEL")
        Else
            ChangeTextForAll(Me, e.KeyCode, txtFileType, "EXCEL,DATABASE")
        End If
        If e.KeyCode = Keys.Escape Then
            btnQuit_Click(btnQuit, New System.EventArgs())
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then
            txtCheck.Focus()
        End If
    End Sub
    Private Sub txtCheck_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCheck.KeyDown
        ' The choices for the match field depend on what is imported; ITEM CODE is offered for
        ' items only when Setting.Itmcode is "A", and groups are always matched by GROUP NAME.
        If Setting.Itmcode = "A" And myFormatFor = "ITEM" Then
            ChangeTextForAll(Me, e.KeyCode, txtCheck, "ITEM NAME,ITEM CODE,ITEM NAME + PACKING")
        ElseIf myFormatFor = "ITEM" Then
            ChangeTextForAll(Me, e.KeyCode, txtCheck, "ITEM NAME,ITEM NAME + PACKING")
        ElseIf myFormatFor = "BATCH" Then
            ChangeTextForAll(Me, e.KeyCode, txtCheck, "ITEM NAME,ITEM CODE,ITEM NAME + PACKING")
        ElseIf myFormatFor = "GROUP" Then
            txtCheck.Text = "GROUP NAME"
        ElseIf myFormatFor = "LEDGER" Or myFormatFor = "CREDITOR" Or myFormatFor = "LEDGERWITHACGROUP" Then
            ChangeTextForAll(Me, e.KeyCode, txtCheck, "LEDGER NAME,LEDGER CODE")
        ElseIf myFormatFor = "TRANSACTION" Then
            ChangeTextForAll(Me, e.KeyCode, txtCheck, "ITEM NAME,ITEM CODE,ITEM NAME + PACKING")
        End If

        If e.KeyCode = Keys.Escape Then
            btnQuit_Click(btnQuit, New System.EventArgs())
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then
            btnImport.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Nothing runs without a path. The form is disabled and IndexUpdateForm is shown over
    ''' ShadowForm1 while the import routine chosen by myFormatFor runs.
    ''' </summary>
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        If txtPath.Text.Trim.Length > 0 Then
            Me.Enabled = False
            ShadowForm1.Close() : ShadowForm1.Show()
            IndexUpdateForm.meLoadAs = "import"
            ShadowForm1.ShadoAlign(IndexUpdateForm)
            If myFormatFor = "ITEM" Then
                Import_Item() '26-10-21
            ElseIf myFormatFor = "BATCH" Then
                Import_Batch()
            ElseIf myFormatFor = "GROUP" Then
                Import_Group()
            ElseIf myFormatFor = "LEDGER" Then
                Import_Ledger()
            ElseIf myFormatFor = "CREDITOR" Then
                Import_Creditor()
            ElseIf myFormatFor = "LEDGERWITHACGROUP" Then
                Import_Ledger_WithGroupCode()
            ElseIf myFormatFor = "TRANSACTION" And Val(myFormatCode) > 900000 Then
                Import_Transaction_CSV_1()
            ElseIf myFormatFor = "TRANSACTION" Then
                Import_Item()
                If Setting.Askbatch = "Y" Then
                    Import_Batch()
                End If

                Import_Transaction()
            End If
            ' Afterwards the overlay forms are closed and the grid is restored; for transactions
            ' this form also closes and control returns to the calling transaction form.
            IndexUpdateForm.Close()
            ShadowForm1.Close()
            Me.Enabled = True : panelShadow.Visible = False : panelImport.Visible = False
            DGV.Enabled = True : DGV.Focus()
            If myFormatFor = "TRANSACTION" Then
                Me.Close()
                newTranForm(TFindex).Enabled = True
                newTranForm(TFindex).DGV.Focus()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Quit hides the import panel and its shadow without importing; Escape on the path, file type,
    ''' check field and buttons routes here.
    ''' </summary>
    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        panelShadow.Visible = False : panelImport.Visible = False
        DGV.Enabled = True : DGV.Focus()
    End Sub

    ''' <summary>
    ''' Builds a fresh arr of item field keys with default values: "0" for numbers, "OTHERS" for
    ''' company, category and salt, and "Pcs" for the first unit. Dictionary.Add throws on a
    ''' repeated key, so each key may appear only once.
    ''' </summary>
    Private Sub Variable_List_Item()
        arr = New Dictionary(Of String, String)
        arr.Add("BI_PRODCODE", "")
        arr.Add("BI_PROD", "")
        arr.Add("BI_PACKING", "0")
        arr.Add("BI_BARCODE", "")
        arr.Add("BI_COMP", "OTHERS")
        arr.Add("BI_PURRATE", "0")
        arr.Add("BI_MRP", "0")
        arr.Add("BI_RATEA", "0")
        arr.Add("BI_RATEB", "0")
        arr.Add("BI_RATEC", "0")
        arr.Add("BI_RATED", "0")
        arr.Add("BI_RATEE", "0")
        arr.Add("BI_RATEF", "0")
        arr.Add("BI_RATEG", "0")
        arr.Add("BI_RATEH", "0")
        arr.Add("BI_RATEI", "0")
        arr.Add("BI_UNIT1", "Pcs")
        arr.Add("BI_UNIT2", "")
        arr.Add("BI_CATEG", "OTHERS")
        arr.Add("BI_SALT", "OTHERS")
        arr.Add("BI_RACK", "")
        arr.Add("BI_TAX", "0")
        arr.Add("BI_OPENING", "0")
        arr.Add("BI_CONVERSION", "0")
        arr.Add("BI_HSNSAC", "")
        arr.Add("BI_MINIMUM", "0")
        arr.Add("BI_REM1", "")
    End Sub

End Class
