' Prepares a customer entry form for creating or editing a waterBills record, and drives keyboard
' movement across its text boxes. On load, AlignMe sizes the form. In "new" mode it reads the row
' with the highest numeric cno to propose the next code, acno and s_no, then clears the inputs and
' rebuilds the grid DGV from myDt's columns, seeding it from that row. Load_CustomerInfo fills the
' boxes and one grid row from the myDt row whose cno equals cid, so myDt and cid must be set
' before it runs. Shared key handlers move focus by TabIndex, cycle fixed choices, open the save
' panel and open a selection list for the post boxes.
Imports System.Data.OleDb
Partial Public Class WaterWorksCustomerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The load handler only calls AlignMe, so all layout and default setup lives there.
    ''' </summary>
    Private Sub WaterWorksCustomerForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AlignMe()
    End Sub
    Sub AlignMe()
        ' The form takes the size held in mainwidth and mainheight2 at the top-left corner, and
        ' panelMain sits under the title label and fills the remaining height.
        Me.Width = mainwidth
        Me.Height = mainheight2
        Me.Left = 0
        Me.Top = 0
        Me.panelMain.Left = 0
        Me.panelMain.Top = Me.lblTitle.Height
        Me.panelMain.Height = Me.Height - panelMain.Top
        Me.panelMain.Width = Me.Width

        ' Both counters start at 1 and are raised only when an existing row is found; in "new"
        ' mode they are written into the grid row at the end.
        Dim acno As Double = 1
        Dim s_no As Double = 1
        Dim str As String
        Dim dtt As New DataSet
        If meLoadAs = "new" Then
            Dim newcon As New OleDbConnection With {.ConnectionString = connectionString}
            newcon.Open()
            ' Sorting on val(cno) orders codes as numbers rather than text, so 10010 ranks above
            ' 9999. Top 1 then gives the row with the largest code, and a largest cno of 10025
            ' yields a proposed code of 10026.
            str = "select top 1 * from waterBills "
            str = str & " order by val(cno) desc"
            Dim newAdapter = New OleDbDataAdapter(str, newcon)
            newAdapter.Fill(dtt, "cust")
            newcon.Close()
            If dtt.Tables("cust").Rows.Count > 0 Then
                txtCode.Text = Val(dtt.Tables("cust").Rows(0).Item("cno")) + 1
                ' Appending String.Empty turns a DBNull into an empty string, so Val gives 0 and
                ' the counter becomes 1.
                acno = Val(dtt.Tables("cust").Rows(0).Item("acno") & String.Empty) + 1
                s_no = Val(dtt.Tables("cust").Rows(0).Item("s_no") & String.Empty) + 1
            Else
                ' With no rows, the first code is 10001 and acno and s_no stay at 1.
                txtCode.Text = "10001"
            End If
            txtDateAdd.Text = Format(Today, "dd-MM-yyyy")
            lblTitle.Text = "CREATE CUSTOMER"
        Else
            lblTitle.Text = "EDIT CUSTOMER"
        End If
        ' The save, print and message panels are centred on the form and start hidden.
        panelSave.Left = (Me.Width - panelSave.Width) / 2
        panelSave.Top = (Me.Height - panelSave.Height) / 2
        panelSave.Visible = False
        panelPrint.Left = (Me.Width - panelPrint.Width) / 2
        panelPrint.Top = (Me.Height - panelPrint.Height) / 2
        panelPrint.Visible = False
        panelMessage.Left = (Me.Width - panelMessage.Width) / 2
        panelMessage.Top = (Me.Height - panelMessage.Height) / 2
        panelMessage.Visible = False
        panelShadow.Visible = False
        ' Only these boxes are reset here, while the prefix, relation, tehsil, status and bill
        ' boxes keep whatever text they already had.
        txtCname.Text = ""
        txtMobile.Text = ""
        txtPhone.Text = ""
        txtEmail.Text = ""
        txtFname.Text = ""
        txtAdd1.Text = ""
        txtAdd2.Text = ""
        txtPost.Text = ""
        txtCity.Text = ""
        txtState.Text = ""
        txtCountry.Text = ""
        txtHCname.Text = ""
        txtHFname.Text = ""
        txtHAdd1.Text = ""
        txtHAdd2.Text = ""
        txtHPost.Text = ""
        txtHCity.Text = ""
        txtHState.Text = ""
        txtHCountry.Text = ""
        ' Clearing the ledger and mr codes keeps a new record from carrying ids over;
        ' Load_CustomerInfo sets myLedgerCode from the row's id.
        myLedgerCode = ""
        myMrCode = ""
        txtDOB.Text = ""
        txtMarried.Text = "UN-MARRIED"
        txtAnnDate.Text = ""
        ' This runs in both modes, so an edit shows today's date until Load_CustomerInfo replaces
        ' it with adddate or blank.
        txtDateAdd.Text = Format(Today, "dd-MM-yyyy")
        txtQuery1.Text = ""
        txtQuery1.AutoCompleteMode = AutoCompleteMode.Suggest
        txtQuery1.AutoCompleteSource = AutoCompleteSource.CustomSource
        ' txtQuery1 offers suggestions from the autoCompleteDescCrm list.
        txtQuery1.AutoCompleteCustomSource = autoCompleteDescCrm
        DGV.AllowUserToAddRows = False
        DGV.AllowUserToDeleteRows = False
        DGV.RowHeadersVisible = False
        ' The columns are rebuilt on every load from myDt indices 0 to 30, skipping 0, 2, 3, 4 and
        ' 15, which gives 26 columns, plus the three emCode columns for 29 in total. myDt must
        ' therefore have at least 31 columns, and the grid column names match myDt's so rows can
        ' be copied by name.
        DGV.Columns.Clear()
        For i = 0 To 30
            If i = 0 Or i = 2 Or i = 3 Or i = 4 Or i = 15 Then
            Else
                DGV.Columns.Add(myDt.Columns(i).ColumnName, myDt.Columns(i).ColumnName)
            End If
        Next
        DGV.Columns.Add("emCode", "emCode")
        DGV.Columns.Add("emCode2", "emCode2")
        DGV.Columns.Add("emCode3", "emCode3")
        If meLoadAs = "new" Then
            DGV.Rows.Add()
            ' Each value is read from the cust row by position i but stored under myDt's column
            ' name at that position, so the copy depends on waterBills and myDt sharing the same
            ' column order.
            If myDt.Rows.Count > 0 Then
                For i = 0 To 30
                    If i = 0 Or i = 2 Or i = 3 Or i = 4 Or i = 15 Then
                    Else
                        DGV.Rows(DGV.Rows.Count - 1).Cells(myDt.Columns(i).ColumnName).Value = dtt.Tables("cust").Rows(0).Item(i)
                    End If
                Next
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("emCode").Value = dtt.Tables("cust").Rows(0).Item("emCode")
                    .Cells("emCode2").Value = dtt.Tables("cust").Rows(0).Item("emCode2")
                    .Cells("emCode3").Value = dtt.Tables("cust").Rows(0).Item("emCode3")
                End With
            End If
            ' The incremented counters replace the copied ones, so a last row with acno 57 and
            ' s_no 12 gives 58 and 13.
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("acno").Value = acno
                .Cells("s_no").Value = s_no
            End With
        End If
    End Sub
    ''' <summary>
    ''' Each row that matches cid overwrites every box and the grid, so the last match wins. With no
    ''' match, the form stays as AlignMe left it.
    ''' </summary>
    Public Sub Load_CustomerInfo()
        '=========================CUSTOMER INFORMATION=======================================
        Dim DRarray() As DataRow = myDt.Select("cno='" & cid & "' ")
        For Each Dr As DataRow In DRarray
            myLedgerCode = Dr.Item("id")
            ' An empty or null status is shown as ACTIVE.
            If Trim(Dr.Item("status") & String.Empty).Length > 0 Then
                txtStatus.Text = Dr.Item("status") & String.Empty
            Else
                txtStatus.Text = "ACTIVE"
            End If
            txtCode.Text = Dr.Item("cno") & String.Empty
            txtPreCname.Text = Dr.Item("precname") & String.Empty
            txtCname.Text = Dr.Item("name") & String.Empty
            txtMobile.Text = Dr.Item("mobile") & String.Empty
            txtPhone.Text = Dr.Item("phone") & String.Empty
            txtEmail.Text = Dr.Item("email") & String.Empty
            txtSO.Text = Dr.Item("so") & String.Empty
            txtPreFname.Text = Dr.Item("prefname") & String.Empty
            txtFname.Text = Dr.Item("fname") & String.Empty
            txtAdd1.Text = Dr.Item("add") & String.Empty
            txtAdd2.Text = Dr.Item("add1") & String.Empty
            txtPost.Text = Dr.Item("post") & String.Empty
            txtTehsil.Text = Dr.Item("tehsil") & String.Empty
            txtCity.Text = Dr.Item("city") & String.Empty
            txtState.Text = Dr.Item("state") & String.Empty
            txtCountry.Text = Dr.Item("country") & String.Empty

            txtPreHCname.Text = Dr.Item("prehcname") & String.Empty
            txtHCname.Text = Dr.Item("hcname") & String.Empty
            txtPreHFname.Text = Dr.Item("prehfname") & String.Empty
            txtHFname.Text = Dr.Item("hfname") & String.Empty
            txtHAdd1.Text = Dr.Item("hadd1") & String.Empty
            txtHAdd2.Text = Dr.Item("hadd2") & String.Empty
            txtHPost.Text = Dr.Item("hpost") & String.Empty
            txtHTehsil.Text = Dr.Item("htehsil") & String.Empty
            txtHCity.Text = Dr.Item("hcity") & String.Empty
            txtHState.Text = Dr.Item("hstate") & String.Empty
            txtHCountry.Text = Dr.Item("hcountry") & String.Empty

            ' The ceby value is shown in TxtBillGenerate, and YES is used when it is blank.
            If Trim(Dr.Item("ceby") & String.Empty).Length > 0 Then
                TxtBillGenerate.Text = Dr.Item("ceby") & String.Empty
            Else
                TxtBillGenerate.Text = "YES"
            End If

            ' Dates use dd-MM-yyyy, the same format as the new-record default, and a null date
            ' leaves the box empty.
            If Not IsDBNull(Dr.Item("dob")) Then
                txtDOB.Text = Format(Dr.Item("dob"), "dd-MM-yyyy")
            Else
                txtDOB.Text = ""
            End If
            txtMarried.Text = Dr.Item("married") & String.Empty
            If Not IsDBNull(Dr.Item("anndate")) Then
                txtAnnDate.Text = Format(Dr.Item("anndate"), "dd-MM-yyyy")
            Else
                txtAnnDate.Text = ""
            End If
            If Not IsDBNull(Dr.Item("adddate")) Then
                txtDateAdd.Text = Format(Dr.Item("adddate"), "dd-MM-yyyy")
            Else
                txtDateAdd.Text = ""
            End If
            txtQuery1.Text = Dr.Item("dsc") & String.Empty
            ' The grid is cleared to a single row, and every grid column name, including the
            ' emCode ones, is looked up in the row, so each one must exist in myDt.
            DGV.Rows.Clear()
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                For Each DGVC As DataGridViewColumn In DGV.Columns
                    .Cells(DGVC.Name).Value = Dr.Item(DGVC.Name)
                Next
            End With
        Next
    End Sub
    ''' <summary>
    ''' The shared Enter handler marks the focused box white on blue. Because sender is Object, the
    ''' property calls are late-bound. Boxes with TabIndex 28 or 29 also get a Home key so the caret
    ''' starts at the beginning.
    ''' </summary>
    Private Sub txtCname_Enter(sender As Object, e As EventArgs) Handles txtAnnDate.Enter, txtCname.Enter, txtPreCname.Enter, txtPreFname.Enter, txtDOB.Enter, txtStatus.Enter, txtPreHCname.Enter, txtPreHFname.Enter, txtHFname.Enter, txtHCname.Enter, txtSO.Enter, txtFname.Enter, txtAdd1.Enter, txtAdd2.Enter, txtHAdd1.Enter, txtHAdd2.Enter, txtPost.Enter, txtCity.Enter, txtHCity.Enter, txtHPost.Enter, txtCountry.Enter, txtState.Enter, txtTehsil.Enter, txtHTehsil.Enter, txtHState.Enter, txtHCountry.Enter, txtCode.Enter, txtPhone.Enter, txtMobile.Enter, txtEmail.Enter, txtDateAdd.Enter, txtQuery1.Enter, txtMarried.Enter, TxtBillGenerate.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
        If sender.TabIndex = 28 Or sender.TabIndex = 29 Then SendKeys.Send("{Home}")
    End Sub
    ''' <summary>
    ''' Leaving a box restores blue text on WhiteSmoke, undoing the Enter highlight.
    ''' </summary>
    Private Sub txtCname_Leave(sender As Object, e As EventArgs) Handles txtAnnDate.Leave, txtCname.Leave, txtPreCname.Leave, txtPreFname.Leave, txtDOB.Leave, txtStatus.Leave, txtPreHCname.Leave, txtPreHFname.Leave, txtHFname.Leave, txtHCname.Leave, txtSO.Leave, txtFname.Leave, txtAdd1.Leave, txtAdd2.Leave, txtHAdd1.Leave, txtHAdd2.Leave, txtPost.Leave, txtCity.Leave, txtHCity.Leave, txtHPost.Leave, txtCountry.Leave, txtState.Leave, txtTehsil.Leave, txtHTehsil.Leave, txtHState.Leave, txtHCountry.Leave, txtCode.Leave, txtPhone.Leave, txtMobile.Leave, txtEmail.Leave, txtDateAdd.Leave, txtQuery1.Leave, txtMarried.Leave, TxtBillGenerate.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.WhiteSmoke
    End Sub
    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAnnDate.KeyDown, txtCname.KeyDown, txtPreCname.KeyDown, txtPreFname.KeyDown, txtDOB.KeyDown, txtStatus.KeyDown, txtPreHCname.KeyDown, txtPreHFname.KeyDown, txtHFname.KeyDown, txtHCname.KeyDown, txtSO.KeyDown, txtFname.KeyDown, txtAdd1.KeyDown, txtAdd2.KeyDown, txtHAdd1.KeyDown, txtHAdd2.KeyDown, txtPost.KeyDown, txtCity.KeyDown, txtHCity.KeyDown, txtHPost.KeyDown, txtCountry.KeyDown, txtState.KeyDown, txtTehsil.KeyDown, txtHTehsil.KeyDown, txtHState.KeyDown, txtHCountry.KeyDown, txtCode.KeyDown, txtPhone.KeyDown, txtMobile.KeyDown, txtEmail.KeyDown, txtDateAdd.KeyDown, txtQuery1.KeyDown, txtMarried.KeyDown, TxtBillGenerate.KeyDown
        ' Escape closes this form and re-enables the list form. The list form reloads its members
        ' only when meAddNew is "yes", and focus then returns to its grid.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            WaterWorksCustomerListForm.Enabled = True
            If meAddNew = "yes" Then
                WaterWorksCustomerListForm.Load_Members()
            End If
            WaterWorksCustomerListForm.DGV.Focus()
        End If
        ' Up, Down and Return are turned into Shift+Tab or Tab, so movement follows TabIndex
        ' order. From TabIndex 33, Down or Return jumps to the grid instead. PageDown opens the
        ' save panel unless TabIndex is 14 to 24, so a box at 20 jumps to txtMobile.
        If e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            SendKeys.Send("+{Tab}")
        ElseIf (e.KeyCode = Keys.Down Or e.KeyCode = Keys.Return) And sender.TabIndex < 33 Then
            SendKeys.Send("{Tab}")
        ElseIf (e.KeyCode = Keys.Down Or e.KeyCode = Keys.Return) And sender.TabIndex = 33 Then
            DGV.Focus()
        ElseIf e.KeyCode = Keys.PageDown And (sender.TabIndex < 14 Or sender.TabIndex > 24) Then
            panelMain.Enabled = False
            Shadow("save")
            btnSaveYes.Focus()
        ElseIf e.KeyCode = Keys.PageDown And sender.TabIndex >= 14 And sender.TabIndex <= 24 Then
            txtMobile.Focus()
        End If
    End Sub
    Private Sub txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAnnDate.KeyPress, txtCname.KeyPress, txtPreCname.KeyPress, txtPreFname.KeyPress, txtDOB.KeyPress, txtStatus.KeyPress, txtPreHCname.KeyPress, txtPreHFname.KeyPress, txtHFname.KeyPress, txtHCname.KeyPress, txtSO.KeyPress, txtFname.KeyPress, txtAdd1.KeyPress, txtAdd2.KeyPress, txtHAdd1.KeyPress, txtHAdd2.KeyPress, txtPost.KeyPress, txtCity.KeyPress, txtHCity.KeyPress, txtHPost.KeyPress, txtCountry.KeyPress, txtState.KeyPress, txtTehsil.KeyPress, txtHTehsil.KeyPress, txtHState.KeyPress, txtHCountry.KeyPress, txtCode.KeyPress, txtPhone.KeyPress, txtMobile.KeyPress, txtEmail.KeyPress, txtDateAdd.KeyPress, txtQuery1.KeyPress, txtMarried.KeyPress, TxtBillGenerate.KeyPress
        ' For TabIndex 0, 2, 4 and 30, the typed key code and a comma-separated list of that box's
        ' allowed values are passed to ChangeTextForAll.
        If sender.TabIndex = 0 Then
            ChangeTextForAll(Me, Asc(e.KeyChar), txtStatus, "ACTIVE,DEACTIVE,CONVERTED")
        ElseIf sender.TabIndex = 2 Then
            ChangeTextForAll(Me, Asc(e.KeyChar), TxtBillGenerate, "YES,NO")
        ElseIf sender.TabIndex = 4 Then
            ChangeTextForAll(Me, Asc(e.KeyChar), txtSO, "S/O,D/O,Wife/O")
        ElseIf sender.TabIndex = 30 Then
            ChangeTextForAll(Me, Asc(e.KeyChar), txtMarried, "UN-MARRIED,MARRIED")
        End If
        ' Character code 19 is produced by Ctrl+S, which opens the save panel the same way
        ' PageDown does.
        If Asc(e.KeyChar) = 19 Then
            panelMain.Enabled = False
            Shadow("save")
            btnSaveYes.Focus()
        End If
    End Sub
    ''' <summary>
    ''' txtPost is also handled by txt_KeyPress, so both handlers run. A space typed into an empty
    ''' box opens the post selection list, and e.Handled stops the space from being entered.
    ''' </summary>
    Private Sub txtPost_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPost.KeyPress
        If Asc(e.KeyChar) = Keys.Space AndAlso txtPost.Text.Trim.Length = 0 Then

            Me.Enabled = False

            ' This form is disabled while the list is open. sltIndex and IndexShadow each advance
            ' to the next slot in their form arrays, so every opening takes a new slot.
            sltIndex = sltIndex + 1

            newSelectionListForm(sltIndex) = New SelectionListTemproryForm

            newSelectionListForm(sltIndex).meLoadAs = Me.Name

            newSelectionListForm(sltIndex).meLoadFrom = Me

            newSelectionListForm(sltIndex).myFieldName = "post"

            ' Besides post, the selection list is given the locality and home-address field names
            ' as extra fields.
            newSelectionListForm(sltIndex).myExtraFieldName = "tehsil,city,state,country,hpost,htehsil,hcity,hstate,hcountry"

            newSelectionListForm(sltIndex).myTableName = "waterBills"

            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = Me.txtPost
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT POST"

            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            ' A ShadowForm is shown and aligned to the new selection list before focus moves to
            ' the list's grid.
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))

            newSelectionListForm(sltIndex).DGV.Focus()

            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' This mirrors the txtPost handler for the home post box but passes no extra field names.
    ''' </summary>
    Private Sub txtHPost_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHPost.KeyPress
        If Asc(e.KeyChar) = Keys.Space AndAlso txtHPost.Text.Trim.Length = 0 Then

            Me.Enabled = False

            sltIndex = sltIndex + 1

            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "hpost"
            newSelectionListForm(sltIndex).myTableName = "waterBills"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = Me.txtHPost
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT POST"

            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))

            newSelectionListForm(sltIndex).DGV.Focus()

            e.Handled = True
        End If
    End Sub

End Class
