' Maintains the sublabmst table: the grid lists each sub-lab with its lab and ledger names, and a
' detail panel lets the user add, edit or delete rows. Add or Edit sets meAdd_Edit, unlocks the
' detail panel and locks the grid and the other buttons. Save, or Enter in the remark box, then
' calls Add_Consultant to insert or update the row and fill_DGV to reload the grid. The lab and
' ledger fields are picked from pop-up list forms opened by key presses. Those forms are held in
' shared index-counted arrays.
Imports System.Data.OleDb
Public Class DiagnosisSubLabMasterForm
    ''' <summary>
    ''' Public, so code outside the form can read or set it; nothing in this form reads it.
    ''' </summary>
    Public meLoadAs As String
    ''' <summary>
    ''' myId receives the new key computed in Add_Consultant. myLabId is the value written to the
    ''' lid column on insert and update.
    ''' </summary>
    Public myId, myLabId As Double
    ''' <summary>
    ''' Written to the aid column on save. Add clears it, and Edit copies it from the selected grid
    ''' row.
    ''' </summary>
    Public myAcId As String
    Public myRepId As Double
    ''' <summary>
    ''' Holds "add" or "edit", set by the Add and Edit buttons. Add_Consultant treats any value
    ''' other than "add" as an update.
    ''' </summary>
    Dim meAdd_Edit As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Attaches the form to the MDI container and shows the main form alongside it.
        Me.MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

    ''' <summary>
    ''' Starts a new entry. It zeroes the lab and ledger ids, clears every TextBox in the detail
    ''' panel, and disables the grid and the other buttons, so Save is the only way out of add mode.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        meAdd_Edit = "add"
        myLabId = 0
        myAcId = ""
        panelDetail.Enabled = True
        Dim txtControl As Object
        For Each txtControl In panelDetail.Controls
            If TypeOf txtControl Is TextBox Then
                txtControl.text = ""
            End If
        Next
        txtLabname.Focus()
        DGV.Enabled = False
        btnAdd.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False
        btnSave.Enabled = True
    End Sub
    ''' <summary>
    ''' Edit mode keeps the current row's lid and aid as the starting ids. The grid is disabled so
    ''' the current row cannot change, because Add_Consultant's update targets the id of
    ''' DGV.CurrentRow.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If DGV.CurrentRow Is Nothing Then Exit Sub
        meAdd_Edit = "edit"
        DGV.Enabled = False
        btnAdd.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False
        panelDetail.Enabled = True
        btnSave.Enabled = True
        myLabId = DGV.Item("lid", DGV.CurrentRow.Index).Value
        myAcId = DGV.Item("aid", DGV.CurrentRow.Index).Value
        txtLabname.Focus()
    End Sub

    ''' <summary>
    ''' Deletes the selected sub-lab only when no opd row has its id in doctCode or refCode.
    ''' Otherwise it names the entry in a message and leaves the row in place.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If DGV.CurrentRow Is Nothing Then Exit Sub
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Try
        Dim SQLstring As String = String.Empty

        SQLstring = "select pname from opd WHERE doctCode=? or refCode=?"
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(SQLstring, cn)
        ' OleDb binds "?" placeholders by position, not by name, so the two values must be added
        ' in the order of the placeholders.
        da.SelectCommand.Parameters.AddWithValue("@doctCode", DGV.Item("id", DGV.CurrentRow.Index).Value)
        da.SelectCommand.Parameters.AddWithValue("@refCode", DGV.Item("id", DGV.CurrentRow.Index).Value)
        Dim ds As New DataSet
        da.Fill(ds, "cons")
        If ds.Tables("cons").Rows.Count = 0 Then
            Dim comm As New OleDbCommand
            comm.Connection = cn
            comm.CommandText = "delete from sublabmst where id=?"
            comm.Parameters.AddWithValue("@id", DGV.Item("id", DGV.CurrentRow.Index).Value)
            comm.ExecuteNonQuery()
            ' Reloads the grid so the deleted row disappears and the selection moves to the last
            ' remaining row.
            fill_DGV()
        Else
            MsgBox(DGV.Item("lname", DGV.CurrentRow.Index).Value & " is Used in OPD/IPD")
            DGV.Focus()
        End If
        Finally
        ' Runs whether the check or the delete throws, so the connection is not left open.
        cn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Both branches return the form to browse mode. A blank name discards the entry without
    ''' writing anything.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If txtLabname.Text.Length > 0 Then
            ' Must run before fill_DGV, because fill_DGV rebuilds the grid and moves the current
            ' row, and the update path reads the id from the current row.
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
        Me.Close()
        Call loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    ''' <summary>
    ''' Layout runs first, then the grid is filled. Filling the grid also pushes the last row into
    ''' the detail boxes.
    ''' </summary>
    Private Sub DiagnosisSubLabMasterForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call AlignMe()
        Call fill_DGV()
    End Sub
    ''' <summary>
    ''' Sizes the form to the main area and centres each panel horizontally. For example, a
    ''' 1000-pixel form with a 600-pixel panel gives Left = 200. The panels stack vertically: grid
    ''' under the title, buttons 5 pixels below the grid, detail 5 pixels below the buttons.
    ''' </summary>
    Sub AlignMe()
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1

        ''''''''''''''''''''''''''''''''''''CLEAR TEXTBOXES
        Dim txtControl As Object
        For Each txtControl In panelDetail.Controls
            If TypeOf txtControl Is TextBox Then
                txtControl.text = ""
            End If
        Next

        ''''''''''''''''''''''''''''''''panelgrid
        panelGrid.Left = (Me.Width - panelGrid.Width) / 2
        panelGrid.Top = lblTitle.Height

        ''''''''''''''''''''''''''''''''''''''''''''''panel button
        panelButton.Left = (Me.Width - panelButton.Width) / 2
        panelButton.Top = panelGrid.Top + panelGrid.Height + 5

        ''''''''''''''''''''''''''''''''panel detail alignment
        panelDetail.Left = (Me.Width - panelDetail.Width) / 2
        panelDetail.Top = panelButton.Top + panelButton.Height + 5
        ' The detail panel and Save stay disabled until Add or Edit enables them.
        panelDetail.Enabled = False
        btnSave.Enabled = False
    End Sub
    Private Sub Create_DGV_Column()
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
        Dim colCount As Integer
        For colCount = 0 To DGV.Columns.Count - 1
            DGV.Columns(colCount).Visible = False
        Next
        Dim i As Integer = -1
        i = i + 1
        DGV.Columns("name").DisplayIndex = i
        DGV.Columns("name").Width = lblName.Width
        DGV.Columns("name").Visible = True
        DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


        i = i + 1
        DGV.Columns("city").DisplayIndex = i
        DGV.Columns("city").Width = lblLabType.Width
        DGV.Columns("city").Visible = True
        DGV.Columns("city").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


        i = i + 1
        DGV.Columns("contact").DisplayIndex = i
        DGV.Columns("contact").Width = lblAcName.Width
        DGV.Columns("contact").Visible = True
        DGV.Columns("contact").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from scratch each call. It clears the columns, restyles the grid, and
    ''' binds it to a fresh query result.
    ''' </summary>
    Sub fill_DGV()
        DGV.Columns.Clear()
        Call SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 6)
        ' Alternate rows are 10 units darker per channel than the form background. For example, a
        ' background of (200, 220, 240) gives (190, 210, 230).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        With DGV
            .RowTemplate.Height = 28 * 1
            .BorderStyle = BorderStyle.FixedSingle
        End With
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim SQLstring As String = String.Empty

        ' The comma joins keep only sub-labs whose aid matches a ledgername row and whose lab
        ' matches a labmst row. Both joined tables expose lname, so they are aliased as ledname
        ' and labname to keep the grid columns distinct.
        SQLstring = "select s.*,l.lname as ledname,b.lname as labname" & _
                " from sublabmst as s,ledgername as l,labmst as b" & _
                " where l.id=s.aid and b.id=lid order by s.lname"
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(SQLstring, cn)
        Dim ds As New DataSet
        da.Fill(ds, "cons")
        ' The DataSet is filled in memory, so the connection can be closed before binding.
        cn.Close()
        DGV.DataSource = ds.Tables("cons")

        Dim colCount As Integer
        ' Every bound column is hidden first, so only the four columns switched on below show.
        ' Their widths follow the header labels above the grid so the columns line up with them.
        For colCount = 0 To DGV.Columns.Count - 1
            DGV.Columns(colCount).Visible = False
        Next
        DGV.Columns("lname").Visible = True
        DGV.Columns("lname").DisplayIndex = 0
        DGV.Columns("lname").Width = lblName.Width


        DGV.Columns("labname").Visible = True
        DGV.Columns("labname").DisplayIndex = 1
        DGV.Columns("labname").Width = lblLabType.Width

        DGV.Columns("ledname").Visible = True
        DGV.Columns("ledname").DisplayIndex = 2
        DGV.Columns("ledname").Width = lblAcName.Width


        DGV.Columns("fname").Visible = True
        DGV.Columns("fname").DisplayIndex = 3
        DGV.Columns("fname").Width = lblName.Width

        DGV.Refresh()

        If DGV.RowCount > 0 Then
            ' Selects the last row. The explicit SelectionChanged call after it loads the detail
            ' boxes even when the selection change does not raise the event.
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("Lname")
        End If
        DGV_SelectionChanged(DGV, New System.EventArgs)
    End Sub

    Private Sub DGV_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            Call loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Copies the current row into the detail boxes. With On Error Resume Next, a failing line, for
    ''' example when there is no current row, is skipped and the remaining lines still run.
    ''' </summary>
    Private Sub DGV_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DGV.SelectionChanged
        On Error Resume Next
        txtLabname.Text = DGV.Item("Lname", DGV.CurrentRow.Index).Value
        txtLabMst.Text = DGV.Item("labname", DGV.CurrentRow.Index).Value
        txtAcName.Text = DGV.Item("ledname", DGV.CurrentRow.Index).Value
        txtRepName.Text = DGV.Item("fname", DGV.CurrentRow.Index).Value
        txtRemark.Text = DGV.Item("remark", DGV.CurrentRow.Index).Value
    End Sub
    ''' <summary>
    ''' Highlights whichever detail box has focus. The Leave handler below restores the normal
    ''' colours.
    ''' </summary>
    Private Sub txtAll_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRepName.Enter, txtRemark.Enter, txtLabMst.Enter, txtAcName.Enter, txtLabname.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtAll_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRepName.Leave, txtRemark.Leave, txtLabMst.Leave, txtAcName.Leave, txtLabname.Leave
        sender.BackColor = Color.Bisque
        sender.ForeColor = Color.MediumBlue
    End Sub

    Private Sub txtAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRepName.KeyPress, txtLabMst.KeyPress, txtAcName.KeyPress, txtLabname.KeyPress, txtRemark.KeyPress
        ' Character code 27 is Escape, so Escape in any detail box returns to the main form, as it
        ' does from the grid.
        If Asc(e.KeyChar) = 27 Then
            Call loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Me.Close()
        End If
    End Sub
    Private Sub txtLabName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLabname.KeyDown
        If e.KeyCode = Keys.Return Then
            txtLabMst.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter and Up move between fields. Any other key opens a lab list built on the lname field of
    ''' the labmst table, and focus is set to return to txtLabMst. This form is disabled while the
    ''' list is open.
    ''' </summary>
    Private Sub txtLabMst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLabMst.KeyDown
        If e.KeyCode = Keys.Return Then
            txtAcName.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtLabname.Focus()
        Else
            Me.Enabled = False
            ' sltIndex and IndexShadow are shared counters. Each pop-up takes the next slot in its
            ' array, so the counter must be incremented before the slot is filled.
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "lname"
            newSelectionListForm(sltIndex).myTableName = "labmst"
            newSelectionListForm(sltIndex).myGroupBy = "no"
            newSelectionListForm(sltIndex).meFocusTo = txtLabMst
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT LAB MASTER"

            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            ' Marks the key as handled so it opens the list without being passed on as ordinary
            ' input to the textbox.
            e.Handled = True
        End If
    End Sub
    Private Sub txtAcName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAcName.KeyDown
        If e.KeyCode = Keys.Return Then
            txtRepName.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtLabMst.Focus()
        Else
            ' Any key other than Enter or Up opens a new ledger list form with all ledgers loaded.
            ' The shadow form is closed and reshown, then aligned to that list.
            Me.Enabled = False
            ShadowForm.Close()
            ShadowForm.Show()
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = Me.Name
            newLedgerForm(ledIndex).myStudentLoad = "no"
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload("All")
            newLedgerForm(ledIndex).DGV.Focus()
        End If
    End Sub
    Private Sub txtRepName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRepName.KeyDown
        If e.KeyCode = Keys.Return Then
            txtRemark.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtAcName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter here works like the Save button: it saves when the name is filled and otherwise warns
    ''' and returns to browse mode. Up moves back to the representative box.
    ''' </summary>
    Private Sub txtRemark_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRemark.KeyDown
        If e.KeyCode = Keys.Return Then
            If txtLabname.Text.Length > 0 Then
                If e.KeyCode = Keys.Return Then
                    Add_Consultant()
                    fill_DGV()
                    panelDetail.Enabled = False
                    btnAdd.Enabled = True
                    btnEdit.Enabled = True
                    btnDelete.Enabled = True
                    DGV.Enabled = True
                    DGV.Focus()
                    btnSave.Enabled = False
                End If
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
            txtRepName.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Writes the detail panel to sublabmst. In add mode it inserts under a new key; otherwise it
    ''' updates the row selected in the grid.
    ''' </summary>
    Sub Add_Consultant()
        'SAVING
        Dim SQLstring As String = String.Empty
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Try
        If meAdd_Edit = "add" Then

            ' The new key is the highest existing id plus one. For example, a top id of 41 gives
            ' 42, and an empty table gives 1.
            SQLstring = "select top 1 id from sublabmst order by id DESC"
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(SQLstring, cn)
            Dim ds As New DataSet
            da.Fill(ds, "cons")
            If ds.Tables("cons").Rows.Count > 0 Then
                myId = Val(ds.Tables("cons").Rows(0)("id").ToString) + 1
            Else
                myId = 1
            End If

            ' Nine placeholders take nine parameters in exactly this column order, because OleDb
            ' matches them by position. fid is always written as 0.
            SQLstring = "insert into sublabmst([id],lname ,lid,aid,fid,fname,remark,ceby,cebd) values(? ,? ,? ,? ,? ,? ,? ,? ,?)"

            Dim comm As New OleDbCommand
            comm.Connection = cn
            comm.CommandText = SQLstring
            comm.Parameters.AddWithValue("@id", myId)
            comm.Parameters.AddWithValue("@lname", txtLabname.Text)
            comm.Parameters.AddWithValue("@lid", myLabId)
            comm.Parameters.AddWithValue("@aid", myAcId)
            comm.Parameters.AddWithValue("@fid", 0)
            comm.Parameters.AddWithValue("@fname", txtRepName.Text)
            comm.Parameters.AddWithValue("@remark", txtRemark.Text)
            ' The creating user's name and today's date are stored after passing through
            ' EncryptDecrypt.EncryptData.
            comm.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
            comm.Parameters.AddWithValue("@cebd", EncryptDecrypt.EncryptData(Now.Date))
            comm.ExecuteNonQuery()

        Else
            ' The values must be added in the placeholder order lname through cmbd, then id. Since
            ' binding is positional, the @ceby and @cebd names here fill cmby and cmbd.
            SQLstring = "update sublabmst set lname=? ,lid=? ,aid=? ,fid=? ,fname=? ,remark=? ,cmby=?,cmbd=? where id=?"

            Dim comm As New OleDbCommand
            comm.Connection = cn
            comm.CommandText = SQLstring
            comm.Parameters.AddWithValue("@lname", txtLabname.Text)
            comm.Parameters.AddWithValue("@lid", myLabId)
            comm.Parameters.AddWithValue("@aid", myAcId)
            comm.Parameters.AddWithValue("@fid", 0)
            comm.Parameters.AddWithValue("@fname", txtRepName.Text)
            comm.Parameters.AddWithValue("@remark", txtRemark.Text)
            comm.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
            comm.Parameters.AddWithValue("@cebd", EncryptDecrypt.EncryptData(Now.Date))
            ' The key comes from the current grid row, which stays fixed while the grid is
            ' disabled during editing.
            comm.Parameters.AddWithValue("@id", DGV.Item("id", DGV.CurrentRow.Index).Value)
            comm.ExecuteNonQuery()
        End If
        Finally
        ' Closes the connection after either the insert or the update, including when the command
        ' throws.
        cn.Close()
        End Try
    End Sub

End Class
