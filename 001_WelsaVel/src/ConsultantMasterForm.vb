' Maintains the consultant table of an OLE DB database through one MDI child form, where a grid
' lists consultants and a detail panel edits the selected one. fill_DGV reads every consultant
' into hidden grid columns, and DGV_SelectionChanged copies the current row into the detail boxes.
' Add or Edit sets meAdd_Edit, unlocks the panel and locks the grid. Saving, by the Save button or
' by Enter on the status box, runs Add_Consultant, which inserts or updates according to that mode
' and is followed by a grid reload. Department and speciality are stored as ids but shown as
' names, so names are looked up when loading and ids when saving.
Imports System.Data.OleDb

Public Class ConsultantMasterForm
  ''' <summary>
  ''' Scratch values for Add_Consultant: myId is the id computed for an insert, while myDepaCode and
  ''' mySpeCode are the ids looked up for the chosen department and speciality, 0 when the name has
  ''' no match.
  ''' </summary>
  Dim myId, myDepaCode, myNatuCode, mySpeCode As Double
  ''' <summary>
  ''' Set to "add" by btnAdd_Click and "edit" by btnEdit_Click. Add_Consultant inserts only when it
  ''' equals "add" and otherwise updates the current grid row. Until either button is pressed it is
  ''' Nothing, which Add_Consultant treats as an update.
  ''' </summary>
  Dim meAdd_Edit As String

  Public Sub New()
    InitializeComponent()
    Me.MdiParent = My.Forms.MainMdi
    My.Forms.mainform.Show()
  End Sub

#Region "  MY BUTTONS & LABELS  "

  Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
    ' Insert mode blanks the detail panel, gives it defaults and locks every other action until
    ' Save, so a grid selection cannot overwrite the boxes during entry.
    meAdd_Edit = "add"
    panelDetail.Enabled = True
    ' MaskedTextBox is not a TextBox, so this loop leaves the date boxes alone. That is why txtDob
    ' and txtAnnDate are cleared separately.
    For Each ctr In panelDetail.Controls
      If TypeOf (ctr) Is System.Windows.Forms.TextBox Then
        ctr.text = ""
      End If
    Next
    txtDob.Text = ""
    txtAnnDate.Text = ""
    txtSex.Text = "Male"

    ' Amounts start at 0.00. Add_Consultant stores them through Val, so "12abc" would be saved as
    ' 12.
    txtOpdAmount.Text = "0.00"
    txtCasuAmount.Text = "0.00"
    txtStatus.Text = "Active"
    txtPatientName.Focus()
    DGV.Enabled = False
    btnAdd.Enabled = False
    btnEdit.Enabled = False
    btnDelete.Enabled = False
    btnSave.Enabled = True
  End Sub

  Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
    ' Edit mode keeps the boxes as DGV_SelectionChanged last filled them, so the user changes the
    ' current row in place. Add_Consultant later updates it by the id in its code cell.
    meAdd_Edit = "edit"
    DGV.Enabled = False
    btnAdd.Enabled = False
    btnEdit.Enabled = False
    btnDelete.Enabled = False
    panelDetail.Enabled = True
    btnSave.Enabled = True
    txtPatientName.Focus()
  End Sub

  Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
    ' There is nothing to delete when the grid has no current row.
    If DGV.CurrentRow Is Nothing Then Exit Sub
    Dim cone As New OleDbConnection
    cone.ConnectionString = connectionString

    cone.Open()

    Dim aStr As String = String.Empty

    ' A consultant referenced by any opd row, as doctor or as referrer, is kept. OLE DB binds ?
    ' markers by position, so the two parameters below must stay in this order; their names are
    ' ignored.
    aStr = "select pname from opd WHERE doctCode=? or refCode=?"

    Dim adp As New OleDbDataAdapter(aStr, cone)
    adp.SelectCommand.Parameters.AddWithValue("@doctCode", DGV.Item("code", DGV.CurrentRow.Index).Value)
    adp.SelectCommand.Parameters.AddWithValue("@refCode", DGV.Item("code", DGV.CurrentRow.Index).Value)
    Dim ds As New DataSet
    adp.Fill(ds, "cons")

    ' Deletes only when no opd row uses this id, then reloads the grid so the removed row
    ' disappears and the last row becomes current.
    If ds.Tables("cons").Rows.Count = 0 Then
      Dim cmd As OleDbCommand = New OleDbCommand
      cmd.Connection = cone
      cmd.CommandText = "delete from consultant where id=?"
      cmd.Parameters.AddWithValue("@id", DGV.Item("code", DGV.CurrentRow.Index).Value)
      cmd.ExecuteNonQuery()
      fill_DGV()
    Else
      MsgBox(DGV.Item("name", DGV.CurrentRow.Index).Value & " is Used in OPD/IPD")
      DGV.Focus()
    End If
    cone.Close()
  End Sub

  Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

    ' A blank name cancels the entry, and either branch returns the form to browse mode. If
    ' Add_Consultant rejects a date it returns without writing, but fill_DGV still reloads the
    ' boxes from the stored row, so the typed values are discarded.
    If txtPatientName.Text.Length > 0 Then
      Add_Consultant()
      fill_DGV()
      panelDetail.Enabled = False
      btnAdd.Enabled = True
      btnEdit.Enabled = True
      btnDelete.Enabled = True
      DGV.Enabled = True
      DGV.Focus()
      btnSave.Enabled = False
    Else
      MsgBox("Name Blank Not Allowed")
      panelDetail.Enabled = False
      btnAdd.Enabled = True
      btnEdit.Enabled = True
      btnDelete.Enabled = True
      DGV.Enabled = True
      DGV.Focus()
      btnSave.Enabled = False
    End If
  End Sub

  Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
    ' This is the same return path as Escape in DGV_KeyDown: the form closes, and the main form is
    ' re-enabled, activated and given focus on Button0.
    Me.Close()
    loadframe()
    mainform.Enabled = True
    mainform.Activate()
    mainform.Buttons.Button0.Focus()
  End Sub

#End Region

#Region "  MY PROCEDURES & FUNCTIONS  "

  Private Sub ConsultantMasterForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' AlignMe runs first so the department and speciality lists hold their names before fill_DGV
    ' selects a row and sets those combos by name.
    AlignMe()
    fill_DGV()
  End Sub

  Sub AlignMe()
    ' The form fills the area given by mainwidth and mainheight2, one pixel shorter than the
    ' latter.
    Me.Left = 0
    Me.Top = 0
    Me.Width = mainwidth
    Me.Height = mainheight2 - 1

    For Each ctr In panelDetail.Controls
      If TypeOf (ctr) Is System.Windows.Forms.TextBox Then
        ctr.text = ""
      End If
    Next
    txtDob.Text = ""
    txtSex.Text = "Male"
    txtOpdAmount.Text = "0.00"
    txtCasuAmount.Text = "0.00"
    txtStatus.Text = "Active"
    ' Panels are centred horizontally and stacked under the title with 5 px gaps. For example, a
    ' Width of 1001 and a 600 px grid panel give (1001 - 600) / 2 = 200.5, which the conversion to
    ' the Integer Left property rounds to 200.
    panelGrid.Left = (Me.Width - panelGrid.Width) / 2
    panelGrid.Top = lblTitle.Height

    panelButton.Left = (Me.Width - panelButton.Width) / 2
    panelButton.Top = panelGrid.Top + panelGrid.Height + 5

    panelDetail.Left = (Me.Width - panelDetail.Width) / 2
    panelDetail.Top = panelButton.Top + panelButton.Height + 5

    ' The form opens in browse mode, and the detail panel stays read-only until Add or Edit is
    ' pressed.
    panelDetail.Enabled = False
    btnSave.Enabled = False

    Dim aStr As String = String.Empty


    Dim cone As New OleDbConnection
    cone.ConnectionString = connectionString
    cone.Open()

    ' Department names go into the combo in table order, and Add_Consultant later maps the chosen
    ' name back to its id. Items are appended without clearing, so a second call of AlignMe would
    ' list each name twice.
    aStr = "select * from department "
    Dim adp As New OleDbDataAdapter(aStr, cone)
    Dim ds As New DataSet

    adp.Fill(ds, "cons")

    If ds.Tables("cons").Rows.Count > 0 Then
      For Each drow As DataRow In ds.Tables("cons").Rows
        cmbDepartMent.Items.Add(drow("dname"))
      Next
      ' The first item is selected only when the table has rows, because SelectedIndex 0 on an
      ' empty list throws.
      cmbDepartMent.SelectedIndex = 0
    End If

    aStr = "select * from special "
    Dim adp1 As New OleDbDataAdapter(aStr, cone)
    ds = New DataSet

    adp1.Fill(ds, "cons")
    ' The connection can close here because the speciality rows are already held in the DataSet.
    cone.Close()

    If ds.Tables("cons").Rows.Count > 0 Then
      For Each drow As DataRow In ds.Tables("cons").Rows
        cmbSpeci.Items.Add(drow("sname"))
      Next
      cmbSpeci.SelectedIndex = 0
    End If

    ' This requires cmbNature to hold at least three items; a shorter list throws here.
    cmbNature.SelectedIndex = 2

  End Sub

  Private Sub Create_DGV_Column()

    ' All 21 columns are created so each consultant field travels with its grid row, where
    ' DGV_SelectionChanged and Add_Consultant read it by name. code holds the table id, and
    ' depaname and spename hold looked-up display text.
    DGV.Columns.Add("code", "")
    DGV.Columns.Add("name", "")
    DGV.Columns.Add("city", "")
    DGV.Columns.Add("contact", "")
    DGV.Columns.Add("address", "")
    DGV.Columns.Add("dob", "")
    DGV.Columns.Add("doa", "")
    DGV.Columns.Add("sex", "")
    DGV.Columns.Add("mobile", "")
    DGV.Columns.Add("phone", "")
    DGV.Columns.Add("email", "")
    DGV.Columns.Add("depaCode", "")
    DGV.Columns.Add("natuCode", "")
    DGV.Columns.Add("speCode", "")
    DGV.Columns.Add("opdAmount", "")
    DGV.Columns.Add("casuAmount", "")
    DGV.Columns.Add("status", "")
    DGV.Columns.Add("images", "")
    DGV.Columns.Add("depaname", "")
    DGV.Columns.Add("natuname", "")
    DGV.Columns.Add("spename", "")

    ' Every column is hidden first. Then only name, city and contact are shown, in that order,
    ' each as wide as its header label.
    For i As Integer = 0 To DGV.Columns.Count - 1
      DGV.Columns(i).Visible = False
    Next

    Dim j As Integer = -1

    j = j + 1
    DGV.Columns("name").DisplayIndex = j
    DGV.Columns("name").Width = lblName.Width
    DGV.Columns("name").Visible = True
    DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

    j = j + 1
    DGV.Columns("city").DisplayIndex = j
    DGV.Columns("city").Width = lblCity.Width
    DGV.Columns("city").Visible = True
    DGV.Columns("city").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

    j = j + 1
    DGV.Columns("contact").DisplayIndex = j
    DGV.Columns("contact").Width = lblContact.Width
    DGV.Columns("contact").Visible = True
    DGV.Columns("contact").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

  End Sub

  Sub fill_DGV()
    ' Clearing the columns also drops every row, so the grid is rebuilt from scratch after load,
    ' save and delete.
    DGV.Columns.Clear()
    SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 6)
    ' Alternate rows are 10 units darker per channel than the form, so a back colour of (240, 240,
    ' 240) gives (230, 230, 230).
    DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
    Create_DGV_Column()

    With DGV
      .RowTemplate.Height = 28
      .BorderStyle = BorderStyle.FixedSingle
    End With

    Dim cone As New OleDbConnection
    cone.ConnectionString = connectionString

    cone.Open()

    Dim aStr As String = String.Empty

    ' Rows are sorted by name so the grid lists consultants alphabetically, and the last of them
    ' becomes current at the end.
    aStr = "select * from consultant order by cname"

    Dim adp As New OleDbDataAdapter(aStr, cone)
    Dim ds As New DataSet

    adp.Fill(ds, "cons")

    For Each drow As DataRow In ds.Tables("cons").Rows
      DGV.Rows.Add()
      DGV.Rows(DGV.Rows.Count - 1).Cells("code").Value = drow("id")
      DGV.Rows(DGV.Rows.Count - 1).Cells("name").Value = drow("cname")
      DGV.Rows(DGV.Rows.Count - 1).Cells("city").Value = drow("city")
      DGV.Rows(DGV.Rows.Count - 1).Cells("contact").Value = drow("mobile") & "," & drow("phone")
      DGV.Rows(DGV.Rows.Count - 1).Cells("dob").Value = drow("dob")
      DGV.Rows(DGV.Rows.Count - 1).Cells("doa").Value = drow("doa")
      DGV.Rows(DGV.Rows.Count - 1).Cells("sex").Value = drow("sex")
      DGV.Rows(DGV.Rows.Count - 1).Cells("address").Value = drow("address")
      DGV.Rows(DGV.Rows.Count - 1).Cells("mobile").Value = drow("mobile")
      DGV.Rows(DGV.Rows.Count - 1).Cells("phone").Value = drow("phone")
      DGV.Rows(DGV.Rows.Count - 1).Cells("email").Value = drow("email")
      DGV.Rows(DGV.Rows.Count - 1).Cells("depaCode").Value = drow("depaCode")
      DGV.Rows(DGV.Rows.Count - 1).Cells("natuCode").Value = drow("natuCode")
      DGV.Rows(DGV.Rows.Count - 1).Cells("speCode").Value = drow("speCode")
      DGV.Rows(DGV.Rows.Count - 1).Cells("opdAmount").Value = drow("opdAmount")
      DGV.Rows(DGV.Rows.Count - 1).Cells("casuAmount").Value = drow("casuAmount")
      DGV.Rows(DGV.Rows.Count - 1).Cells("status").Value = drow("status")
      DGV.Rows(DGV.Rows.Count - 1).Cells("images").Value = drow("images")

      ' natuCode holds the nature as text, since Add_Consultant saves cmbNature.Text into it. It
      ' is therefore copied straight into natuname without a lookup.
      DGV.Rows(DGV.Rows.Count - 1).Cells("natuname").Value = drow("natuCode")

      ' Each consultant costs two extra queries on the still-open connection, which fetch the
      ' department and speciality names by id. An id with no matching row shows as an empty name.
      aStr = "select * from department where ID=?"
      Dim adp1 As New OleDbDataAdapter(aStr, cone)
      adp1.SelectCommand.Parameters.AddWithValue("@id", drow("depaCode"))
      Dim ds1 As New DataSet
      adp1.Fill(ds1, "cons")
      If ds1.Tables("cons").Rows.Count > 0 Then
        DGV.Rows(DGV.Rows.Count - 1).Cells("depaname").Value = ds1.Tables("cons").Rows(0).Item("dname").ToString
      Else
        DGV.Rows(DGV.Rows.Count - 1).Cells("depaname").Value = ""
      End If

      aStr = "select * from special where ID=?"
      Dim adp2 As New OleDbDataAdapter(aStr, cone)
      adp2.SelectCommand.Parameters.AddWithValue("@id", drow("speCode"))
      Dim ds2 As New DataSet
      adp2.Fill(ds2, "cons")
      If ds2.Tables("cons").Rows.Count > 0 Then
        DGV.Rows(DGV.Rows.Count - 1).Cells("spename").Value = ds2.Tables("cons").Rows(0).Item("sname").ToString
      Else
        DGV.Rows(DGV.Rows.Count - 1).Cells("spename").Value = ""
      End If

    Next

    cone.Close()

    DGV.Refresh()

    ' The last row becomes current. With no rows, CurrentCell is left alone.
    If DGV.RowCount > 0 Then
      DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("name")
    End If
    ' This is called directly so the detail boxes follow the current row even if the grid raised
    ' no SelectionChanged while it was refilled.
    DGV_SelectionChanged(DGV, New System.EventArgs())
  End Sub

  Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
    ' Escape in the grid leaves the form the same way btnExit_Click does.
    If e.KeyCode = Keys.Escape Then
      Me.Close()
      loadframe()
      mainform.Enabled = True
      mainform.Activate()
      mainform.Buttons.Button0.Focus()
    End If
  End Sub

  Private Sub DGV_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.SelectionChanged
    ' Errors are skipped line by line. If one assignment fails, for example because CurrentRow is
    ' Nothing or a cell holds DBNull, that field keeps its previous text and the remaining fields
    ' still load. A DBNull date blanks its box instead, so Edit does not save the previous date.
    On Error Resume Next

    txtPatientName.Text = DGV.Item("name", DGV.CurrentRow.Index).Value
    If IsDBNull(DGV.Item("dob", DGV.CurrentRow.Index).Value) Then txtDob.Text = "" Else txtDob.Text = DGV.Item("dob", DGV.CurrentRow.Index).Value
    If IsDBNull(DGV.Item("doa", DGV.CurrentRow.Index).Value) Then txtAnnDate.Text = "" Else txtAnnDate.Text = DGV.Item("doa", DGV.CurrentRow.Index).Value
    txtSex.Text = DGV.Item("sex", DGV.CurrentRow.Index).Value
    txtAddress.Text = DGV.Item("address", DGV.CurrentRow.Index).Value
    txtCity.Text = DGV.Item("city", DGV.CurrentRow.Index).Value
    txtMobile.Text = DGV.Item("mobile", DGV.CurrentRow.Index).Value
    txtPhone.Text = DGV.Item("phone", DGV.CurrentRow.Index).Value
    txtEmail.Text = DGV.Item("email", DGV.CurrentRow.Index).Value
    txtOpdAmount.Text = DGV.Item("opdAmount", DGV.CurrentRow.Index).Value
    txtCasuAmount.Text = DGV.Item("casuAmount", DGV.CurrentRow.Index).Value
    txtStatus.Text = DGV.Item("status", DGV.CurrentRow.Index).Value

    ' Combos are set by display text, and Add_Consultant turns the department and speciality names
    ' back into ids when saving.
    cmbDepartMent.Text = DGV.Item("depaname", DGV.CurrentRow.Index).Value
    cmbSpeci.Text = DGV.Item("spename", DGV.CurrentRow.Index).Value
    cmbNature.Text = DGV.Item("natuname", DGV.CurrentRow.Index).Value

  End Sub

  Private Sub txtAll_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPatientName.Enter, txtCity.Enter, txtPhone.Enter, txtEmail.Enter, txtDob.Enter, txtMobile.Enter, txtAddress.Enter, txtSex.Enter, txtAnnDate.Enter, txtStatus.Enter, txtOpdAmount.Enter, txtCasuAmount.Enter
    ' sender is late-bound, so each listed box highlights itself while focused, and txtAll_Leave
    ' restores the normal colours.
    sender.BackColor = Color.DarkGreen
    sender.ForeColor = Color.White
  End Sub

  Private Sub txtAll_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPatientName.Leave, txtCity.Leave, txtPhone.Leave, txtEmail.Leave, txtDob.Leave, txtMobile.Leave, txtAddress.Leave, txtSex.Leave, txtAnnDate.Leave, txtStatus.Leave, txtOpdAmount.Leave, txtCasuAmount.Leave
    sender.BackColor = Color.Bisque
    sender.ForeColor = Color.MediumBlue
  End Sub

  Private Sub txtAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMobile.KeyPress, txtAnnDate.KeyPress, txtAddress.KeyPress, txtSex.KeyPress, txtDob.KeyPress, txtPatientName.KeyPress, txtStatus.KeyPress, txtOpdAmount.KeyPress, txtCasuAmount.KeyPress, txtEmail.KeyPress, txtPhone.KeyPress, txtCity.KeyPress
    ' Character code 27 is Escape, so a key press in any listed detail box returns to the main
    ' form.
    If Asc(e.KeyChar) = 27 Then
      loadframe()
      mainform.Enabled = True
      mainform.Activate()
      mainform.Buttons.Button0.Focus()
      Me.Close()
    End If
  End Sub

  Private Sub txtPatientName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPatientName.KeyDown
    ' Enter moves forward through the fields, Up moves back, and PageDown jumps to the department
    ' combo. The handlers below repeat this pattern along the entry order.
    If e.KeyCode = Keys.Enter Then
      txtDob.Focus()
    End If
  End Sub

  Private Sub txtDob_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDob.KeyDown
    If e.KeyCode = Keys.Enter Then
      txtAnnDate.Focus()
    End If
    If e.KeyCode = Keys.Up Then
      txtPatientName.Focus()
    End If
  End Sub

  Private Sub txtAnnDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAnnDate.KeyDown
    If e.KeyCode = Keys.Enter Then
      txtSex.Focus()
    End If
    If e.KeyCode = Keys.PageDown Then
      cmbDepartMent.Focus()
    End If
    If e.KeyCode = Keys.Up Then
      txtDob.Focus()
    End If
  End Sub

  Private Sub txtSex_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSex.KeyDown
    ' ChangeTextForAll receives the key and this box's comma-separated choices before the
    ' navigation checks run.
    Call ChangeTextForAll(Me, e.KeyCode, txtSex, "Male,Female")
    If e.KeyCode = Keys.Enter Then
      txtAddress.Focus()
    End If
    If e.KeyCode = Keys.PageDown Then
      cmbDepartMent.Focus()
    End If
    If e.KeyCode = Keys.Up Then
      txtAnnDate.Focus()
    End If
  End Sub

  Private Sub txtAddress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddress.KeyDown
    If e.KeyCode = Keys.Enter Then
      txtCity.Focus()
    End If
    If e.KeyCode = Keys.PageDown Then
      cmbDepartMent.Focus()
    End If
    If e.KeyCode = Keys.Up Then
      txtSex.Focus()
    End If
  End Sub

  Private Sub txtCity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCity.KeyDown
    If e.KeyCode = Keys.Enter Then
      txtMobile.Focus()
    End If
    If e.KeyCode = Keys.PageDown Then
      cmbDepartMent.Focus()
    End If
    If e.KeyCode = Keys.Up Then
      txtAddress.Focus()
    End If
  End Sub

  Private Sub txtMobile_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMobile.KeyDown
    If e.KeyCode = Keys.Enter Then
      txtPhone.Focus()
    End If
    If e.KeyCode = Keys.PageDown Then
      cmbDepartMent.Focus()
    End If
    If e.KeyCode = Keys.Up Then
      txtCity.Focus()
    End If
  End Sub

  Private Sub txtPhone_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPhone.KeyDown
    If e.KeyCode = Keys.Enter Then
      txtEmail.Focus()
    End If
    If e.KeyCode = Keys.PageDown Then
      cmbDepartMent.Focus()
    End If
    If e.KeyCode = Keys.Up Then
      txtMobile.Focus()
    End If
  End Sub

  Private Sub txtEmail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmail.KeyDown
    If e.KeyCode = Keys.Enter Then
      ' Email ends the first group of text boxes, so Enter and PageDown both lead to the
      ' department combo.
      cmbDepartMent.Focus()
    End If
    If e.KeyCode = Keys.PageDown Then
      cmbDepartMent.Focus()
    End If
    If e.KeyCode = Keys.Up Then
      txtPhone.Focus()
    End If
  End Sub

  Private Sub txtOpdAmount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOpdAmount.KeyDown
    If e.KeyCode = Keys.Enter Then
      txtCasuAmount.Focus()
    End If
    If e.KeyCode = Keys.Up Then
      ' Up from the OPD amount goes back to the speciality combo, which comes before it in the
      ' entry order.
      cmbSpeci.Focus()
    End If
  End Sub

  Private Sub txtCasuAmount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCasuAmount.KeyDown
    If e.KeyCode = Keys.Enter Then
      txtStatus.Focus()
    End If
    If e.KeyCode = Keys.Up Then
      txtOpdAmount.Focus()
    End If
  End Sub

  Private Sub txtStatus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStatus.KeyDown
    ' The same choices call as txtSex is used here, with Active and Deactive.
    Call ChangeTextForAll(Me, e.KeyCode, txtStatus, "Active,Deactive")
    ' Enter on the last field saves exactly as btnSave_Click does, including the blank-name check
    ' and the return to browse mode.
    If e.KeyCode = Keys.Enter Then
      If txtPatientName.Text.Length > 0 Then
        Add_Consultant()
        fill_DGV()
        panelDetail.Enabled = False
        btnAdd.Enabled = True
        btnEdit.Enabled = True
        btnDelete.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
        btnSave.Enabled = False
      Else
        MsgBox("Name Blank Not Allowed")
        panelDetail.Enabled = False
        btnAdd.Enabled = True
        btnEdit.Enabled = True
        btnDelete.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
        btnSave.Enabled = False
      End If
    End If
    If e.KeyCode = Keys.Up Then
      txtCasuAmount.Focus()
    End If
  End Sub

  Sub Add_Consultant()
    ' Edit needs a current grid row to supply the id, and without one nothing is written.
    If meAdd_Edit <> "add" AndAlso DGV.CurrentRow Is Nothing Then Exit Sub

    Dim conDraft As New OleDbConnection
    conDraft.ConnectionString = connectionString

    ' A date box of 6 characters is empty; any other text must read as a date (see @dob below).
    Dim tmpDate As Date
    ' tmpDate only receives the parse result; the Convert.ToDateTime calls below parse the same
    ' text again.
    If (txtDob.Text.Length <> 6 AndAlso Not Date.TryParse(txtDob.Text, tmpDate)) OrElse (txtAnnDate.Text.Length <> 6 AndAlso Not Date.TryParse(txtAnnDate.Text, tmpDate)) Then
      MsgBox("Invalid Date")
      Exit Sub
    End If

    ' The connection is opened only after the date check, so the early exit leaves no connection
    ' open.
    conDraft.Open()

    Dim aStr As String = String.Empty

    ' The combo names are turned back into ids, and a name with no matching row stores 0.
    aStr = "select id from department where dname=? "
    Dim adp1 As New OleDbDataAdapter(aStr, conDraft)
    adp1.SelectCommand.Parameters.AddWithValue("@dname", cmbDepartMent.Text)
    Dim ds1 As New DataSet

    adp1.Fill(ds1, "cons")
    If ds1.Tables("cons").Rows.Count > 0 Then
      myDepaCode = Val(ds1.Tables("cons").Rows(0).Item("id").ToString)
    Else
      myDepaCode = 0
    End If

    aStr = "select id from special where sname=? "
    Dim adp2 As New OleDbDataAdapter(aStr, conDraft)
    adp2.SelectCommand.Parameters.AddWithValue("@sname", cmbSpeci.Text)
    ds1 = New DataSet

    adp2.Fill(ds1, "cons")
    If ds1.Tables("cons").Rows.Count > 0 Then
      mySpeCode = Val(ds1.Tables("cons").Rows(0).Item("id").ToString)
    Else
      mySpeCode = 0
    End If

    If meAdd_Edit = "add" Then

      ' The new id is the highest existing id plus one. If the top id is 41, the new consultant
      ' gets 42, and an empty table starts at 1.
      aStr = "select top 1 id from consultant order by id DESC"
      Dim adp As New OleDbDataAdapter(aStr, conDraft)
      Dim ds As New DataSet

      adp.Fill(ds, "cons")
      If ds.Tables("cons").Rows.Count > 0 Then
        myId = Val(ds.Tables("cons").Rows(0).Item("id").ToString) + 1
      Else
        myId = 1
      End If

      ' Eighteen ? markers are filled by position, so the AddWithValue calls below must follow the
      ' column list exactly.
      aStr = "insert into consultant([id] ,edate ,cname ,dob ,doa ,[sex] ,address ,city ,mobile ,phone ,email ,depaCode ,natuCode ,speCode ,opdAmount ,casuAmount ,status ,images) values(? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,? ,?)"

      Dim cmdDraft As New OleDbCommand
      cmdDraft.Connection = conDraft
      cmdDraft.CommandText = aStr

      cmdDraft.Parameters.AddWithValue("@id", CDbl(myId))
      cmdDraft.Parameters.AddWithValue("@edate", Today.Date)
      ' Names are stored in upper case, and that stored text is the sort key fill_DGV uses.
      cmdDraft.Parameters.AddWithValue("@cname", UCase(txtPatientName.Text))
      ' A date box left at its 6-character empty text is written as an empty string rather than a
      ' date.
      If txtDob.Text.Length = 6 Then
        cmdDraft.Parameters.AddWithValue("@dob", "")
      Else
        cmdDraft.Parameters.AddWithValue("@dob", Convert.ToDateTime(txtDob.Text))
      End If

      If txtAnnDate.Text.Length = 6 Then
        cmdDraft.Parameters.AddWithValue("@doa", "")
      Else
        cmdDraft.Parameters.AddWithValue("@doa", Convert.ToDateTime(txtAnnDate.Text))
      End If

      cmdDraft.Parameters.AddWithValue("@sex", CStr(txtSex.Text))
      cmdDraft.Parameters.AddWithValue("@address", CStr(txtAddress.Text))
      cmdDraft.Parameters.AddWithValue("@city", CStr(txtCity.Text))
      cmdDraft.Parameters.AddWithValue("@mobile", CStr(txtMobile.Text))
      cmdDraft.Parameters.AddWithValue("@phone", CStr(txtPhone.Text))
      cmdDraft.Parameters.AddWithValue("@email", CStr(txtEmail.Text))
      cmdDraft.Parameters.AddWithValue("@depaCode", CDbl(myDepaCode))
      ' natuCode receives the nature as text, unlike the numeric department and speciality codes
      ' beside it.
      cmdDraft.Parameters.AddWithValue("@natuCode", CStr(cmbNature.Text))
      cmdDraft.Parameters.AddWithValue("@speCode", CDbl(mySpeCode))
      cmdDraft.Parameters.AddWithValue("@opdAmount", Val(txtOpdAmount.Text))
      cmdDraft.Parameters.AddWithValue("@casuAmount", Val(txtCasuAmount.Text))
      cmdDraft.Parameters.AddWithValue("@status", CStr(txtStatus.Text))
      ' images is written as an empty string on every insert and update.
      cmdDraft.Parameters.AddWithValue("@images", "")

      cmdDraft.ExecuteNonQuery()

    Else

      ' Seventeen SET values come first and the id last, matching the marker order. The id comes
      ' from the hidden code cell of the current row.
      aStr = "update consultant set edate=? ,cname=? ,dob=? ,doa=? ,[sex]=? ,address=? ,city=? ,mobile=? ,phone=? ,email=? ,depaCode=? ,natuCode=? ,speCode=? ,opdAmount=? ,casuAmount=? ,status=? ,images=? where id=?"
      Dim cmdDraft As New OleDbCommand
      cmdDraft.Connection = conDraft
      cmdDraft.CommandText = aStr

      cmdDraft.Parameters.AddWithValue("@edate", Today.Date)
      cmdDraft.Parameters.AddWithValue("@cname", UCase(txtPatientName.Text))
      If txtDob.Text.Length = 6 Then
        cmdDraft.Parameters.AddWithValue("@dob", "")
      Else
        cmdDraft.Parameters.AddWithValue("@dob", Convert.ToDateTime(txtDob.Text))
      End If

      If txtAnnDate.Text.Length = 6 Then
        cmdDraft.Parameters.AddWithValue("@doa", "")
      Else
        cmdDraft.Parameters.AddWithValue("@doa", Convert.ToDateTime(txtAnnDate.Text))
      End If

      cmdDraft.Parameters.AddWithValue("@sex", CStr(txtSex.Text))
      cmdDraft.Parameters.AddWithValue("@address", CStr(txtAddress.Text))
      cmdDraft.Parameters.AddWithValue("@city", CStr(txtCity.Text))
      cmdDraft.Parameters.AddWithValue("@mobile", CStr(txtMobile.Text))
      cmdDraft.Parameters.AddWithValue("@phone", CStr(txtPhone.Text))
      cmdDraft.Parameters.AddWithValue("@email", CStr(txtEmail.Text))
      cmdDraft.Parameters.AddWithValue("@depaCode", CDbl(myDepaCode))
      cmdDraft.Parameters.AddWithValue("@natuCode", CStr(cmbNature.Text))
      cmdDraft.Parameters.AddWithValue("@speCode", CDbl(mySpeCode))
      cmdDraft.Parameters.AddWithValue("@opdAmount", Val(txtOpdAmount.Text))
      cmdDraft.Parameters.AddWithValue("@casuAmount", Val(txtCasuAmount.Text))
      cmdDraft.Parameters.AddWithValue("@status", CStr(txtStatus.Text))
      cmdDraft.Parameters.AddWithValue("@images", "")
      cmdDraft.Parameters.AddWithValue("@id", DGV.Item("code", DGV.CurrentRow.Index).Value)
      cmdDraft.ExecuteNonQuery()

    End If

    conDraft.Close()

  End Sub
#End Region

End Class
