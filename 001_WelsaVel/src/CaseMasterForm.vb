' Maintains the gcase table (a name plus a department id) in an OLE DB database through a grid
' above a detail panel holding a name box and a department combo. fill_DGV reloads the grid from
' gcase joined to department, and moving the grid selection copies the current row into the detail
' controls. Add and Edit set the meAdd_Edit flag and lock the grid. Save, or Enter in the combo,
' then calls Add_Case, which inserts or updates according to that flag, before the grid is
' reloaded. Delete removes a row only when the opd table does not reference it.
Imports System.Data.OleDb

Public Class CaseMasterForm
    Dim myId As Double
    Dim myDepaCode As Double
    Dim myNatuCode As Double
    Dim mySpeCode As Double
    ''' <summary>
    ''' Holds "add" or "edit". Add_Case inserts only for "add"; any other value, including the
    ''' initial empty one, takes the update path against the current grid row.
    ''' </summary>
    Dim meAdd_Edit As String
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd.Click
        meAdd_Edit = "add"
        panelDetail.Enabled = True
        ' Only TextBox controls are cleared, so the department combo keeps its current selection
        ' for the new case.
        For Each ctrl In panelDetail.Controls
            If TypeOf ctrl Is TextBox Then
                ctrl.text = ""
            End If
        Next
        Me.txtPatientName.Focus()
        ' The grid stays disabled while the panel is being edited, so a selection change cannot
        ' make DGV_SelectionChanged overwrite the typed values.
        Me.DGV.Enabled = False
        btnAdd.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False
        btnSave.Enabled = True
    End Sub

    Private Sub btnEdit_Click(sender As System.Object, e As System.EventArgs) Handles btnEdit.Click
        ' Fields are not cleared here because DGV_SelectionChanged has already filled them from
        ' the selected row.
        meAdd_Edit = "edit"
        Me.DGV.Enabled = False
        btnAdd.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False
        panelDetail.Enabled = True
        btnSave.Enabled = True
        Me.txtPatientName.Focus()
    End Sub

    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click
        ' With no selected row there is nothing to delete, and the connection is never opened.
        If DGV.CurrentRow Is Nothing Then Exit Sub
        Dim MyCon As New OleDbConnection
        MyCon.ConnectionString = CompanyModule.connectionString
        MyCon.Open()
        Try
        Dim Str As String = String.Empty
        ' The hidden "code" column holds gcase.id. A case is deletable only if no opd row
        ' references it through its gcase column.
        Str = "select pname from opd WHERE gcase=?"
        Dim adp As New OleDbDataAdapter(Str, MyCon)
        adp.SelectCommand.Parameters.AddWithValue("@gcase", DGV.Item("code", DGV.CurrentRow.Index).Value)
        Dim dst As New DataSet
        adp.Fill(dst, "cons")
        If dst.Tables("cons").Rows.Count = 0 Then
            Dim cmd As OleDbCommand
            cmd = New OleDbCommand
            cmd.Connection = MyCon
            cmd.CommandText = "delete from gcase where id=?"
            cmd.Parameters.AddWithValue("@id", DGV.Item("code", DGV.CurrentRow.Index).Value)
            cmd.ExecuteNonQuery()
            ' The grid is rebuilt so the deleted row disappears and the last remaining row becomes
            ' current.
            fill_DGV()
        Else
            MsgBox(DGV.Item("name", DGV.CurrentRow.Index).Value & " is Used in OPD/IPD")
            DGV.Focus()
        End If
        Finally
            MyCon.Close()
        End Try
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        ' A blank name saves nothing. Both branches return the form to browsing state with Save
        ' disabled.
        If txtPatientName.Text.Length > 0 Then
            Add_Case()
            fill_DGV()
            panelDetail.Enabled = False
            btnAdd.Enabled = True
            btnEdit.Enabled = True
            btnDelete.Enabled = True
            Me.DGV.Enabled = True
            DGV.Focus()
            btnSave.Enabled = False
        Else
            MsgBox("Name Blank Not Allowed")
            panelDetail.Enabled = False
            btnAdd.Enabled = True
            btnEdit.Enabled = True
            btnDelete.Enabled = True
            Me.DGV.Enabled = True
            DGV.Focus()
            btnSave.Enabled = False
        End If

    End Sub

    Private Sub btnExit_Click(sender As System.Object, e As System.EventArgs) Handles btnExit.Click
        Me.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    Private Sub ConsultantMasterForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        AlignMe()
        fill_DGV()
    End Sub
    ''' <summary>
    ''' Sizes the form and stacks the grid, button and detail panels vertically, each centred
    ''' horizontally. It then fills the department combo from department.dname. Items are appended,
    ''' not replaced, so this relies on being run once, from Load.
    ''' </summary>
    Sub AlignMe()
        Me.Left = 0
        Me.Top = 0

        Me.Width = mainwidth
        Me.Height = mainheight2 - 1

        For Each ctrl In panelDetail.Controls
            If TypeOf ctrl Is TextBox Then
                ctrl.text = ""
            End If
        Next

        ' With a form width of 1000 and a panel width of 600, Left becomes (1000 - 600) / 2 = 200.
        panelGrid.Left = (Me.Width - panelGrid.Width) / 2
        panelGrid.Top = lblTitle.Height
        panelButton.Left = (Me.Width - panelButton.Width) / 2
        panelButton.Top = panelGrid.Top + panelGrid.Height + 5
        panelDetail.Left = (Me.Width - panelDetail.Width) / 2
        panelDetail.Top = panelButton.Top + panelButton.Height + 5
        panelDetail.Enabled = False
        btnSave.Enabled = False

        Dim Str As String = String.Empty
        Dim MyCon As New OleDbConnection
        MyCon.ConnectionString = CompanyModule.connectionString
        MyCon.Open()
        Str = "select * from department "
        Dim dadCust As New OleDbDataAdapter(Str, MyCon)
        Dim dstCust As New DataSet
        dadCust.Fill(dstCust, "cons")
        MyCon.Close()

        If dstCust.Tables("cons").Rows.Count > 0 Then
            For Each rowItem As DataRow In dstCust.Tables("cons").Rows
                cmbDepartMent.Items.Add(rowItem("dname"))
            Next
            ' Preselecting the first department means a new case gets a department unless the
            ' table is empty.
            cmbDepartMent.SelectedIndex = 0
        End If

    End Sub
    ''' <summary>
    ''' The code and depaCode columns stay hidden but keep the ids that delete and update need. Only
    ''' name and depa are shown, in that order, with widths taken from the header labels so the
    ''' cells line up under them.
    ''' </summary>
    Private Sub Create_DGV_Column()
        DGV.Columns.Add("code", "")
        DGV.Columns.Add("name", "")
        DGV.Columns.Add("depa", "")
        DGV.Columns.Add("depaCode", "")

        'set all column visible false
        For c As Integer = 0 To DGV.Columns.Count - 1
            DGV.Columns(c).Visible = False
        Next

        Dim col As Integer = -1

        'make columns visible true of required cols
        col = col + 1
        DGV.Columns("name").DisplayIndex = col
        DGV.Columns("name").Width = lblName.Width
        DGV.Columns("name").Visible = True
        DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        col = col + 1
        DGV.Columns("depa").DisplayIndex = col
        DGV.Columns("depa").Width = lblCity.Width
        DGV.Columns("depa").Visible = True
        DGV.Columns("depa").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
    End Sub
    Sub fill_DGV()
        ' Columns are cleared and recreated on every reload, so this method can be called after
        ' any change without duplicating columns.
        DGV.Columns.Clear()

        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 6)
        ' Each alternating row is 10 units darker per channel than the form; for example, a back
        ' colour of (200,200,200) gives (190,190,190).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))

        Me.Create_DGV_Column()
        With DGV
            .RowTemplate.Height = 28
            .BorderStyle = BorderStyle.FixedSingle
        End With

        Dim MyCon As New OleDbConnection
        MyCon.ConnectionString = CompanyModule.connectionString
        MyCon.Open()
        Dim Str As String = String.Empty
        ' The join keeps only cases whose depaCode matches a department id, so a case saved with
        ' depaCode 0 does not show in the grid.
        Str = "select c.*,d.dname from gcase as c,department as d where d.id=c.depaCode order by c.cname"
        Dim adp As New OleDbDataAdapter(Str, MyCon)
        Dim dst As New DataSet
        adp.Fill(dst, "cons")
        MyCon.Close()
        For Each rowItem As DataRow In dst.Tables("cons").Rows
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("code").Value = rowItem("id")
            DGV.Rows(DGV.Rows.Count - 1).Cells("name").Value = rowItem("cname")
            DGV.Rows(DGV.Rows.Count - 1).Cells("depa").Value = rowItem("dname")
            DGV.Rows(DGV.Rows.Count - 1).Cells("depaCode").Value = rowItem("depaCode")
        Next
        DGV.Refresh()
        If DGV.RowCount > 0 Then
            ' Making the last row current puts the detail panel on the last case in cname order.
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("name")
        End If
        ' Called explicitly so the detail controls refresh even when setting CurrentCell raises no
        ' SelectionChanged event.
        DGV_SelectionChanged(DGV, New System.EventArgs)
    End Sub
    Private Sub DGV_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
    End Sub
    Private Sub DGV_SelectionChanged(sender As Object, e As System.EventArgs) Handles DGV.SelectionChanged
        ' When the grid has no current row, the CurrentRow access fails and the error is skipped,
        ' so the detail controls keep their previous values.
        On Error Resume Next
        txtPatientName.Text = DGV.Item("name", DGV.CurrentRow.Index).Value
        ' Setting the combo text selects the matching department name when the list contains it.
        cmbDepartMent.Text = DGV.Item("depa", DGV.CurrentRow.Index).Value
    End Sub
    Private Sub txtAll_Enter(sender As Object, e As System.EventArgs) Handles txtPatientName.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtAll_Leave(sender As Object, e As System.EventArgs) Handles txtPatientName.Leave
        sender.BackColor = Color.Bisque
        sender.ForeColor = Color.MediumBlue
    End Sub
    Private Sub txtAddress_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtPatientName.KeyPress
        ' Character code 27 is Escape, which leaves the form the same way the Exit button does.
        If Asc(e.KeyChar) = 27 Then
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Me.Close()
        End If
    End Sub

    Private Sub txtPatientName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPatientName.KeyDown
        ' Enter steps from the name to the department combo, where a second Enter saves.
        If e.KeyCode = Keys.Enter Then
            cmbDepartMent.Focus()
        End If
    End Sub
    Private Sub cmbDepartMent_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cmbDepartMent.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Repeats btnSave_Click, so keyboard entry can finish a record without the mouse.
            If txtPatientName.Text.Length > 0 Then
                Add_Case()
                fill_DGV()
                panelDetail.Enabled = False
                btnAdd.Enabled = True
                btnEdit.Enabled = True
                btnDelete.Enabled = True
                Me.DGV.Enabled = True
                DGV.Focus()
                btnSave.Enabled = False
            Else
                MsgBox("Name Blank Not Allowed")
                panelDetail.Enabled = False
                btnAdd.Enabled = True
                btnEdit.Enabled = True
                btnDelete.Enabled = True
                Me.DGV.Enabled = True
                DGV.Focus()
                btnSave.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resolves the combo text to a department id, then either inserts a new gcase row or updates
    ''' the selected one, all on one connection. Names are stored upper-cased.
    ''' </summary>
    Sub Add_Case()
        Dim Str As String = String.Empty
        Dim dst As DataSet
        Dim MyCon As New OleDbConnection
        MyCon.ConnectionString = CompanyModule.connectionString
        MyCon.Open()
        Try

        Str = "select id from department where dname=? "
        Dim dadCompany As New OleDbDataAdapter(Str, MyCon)
        dadCompany.SelectCommand.Parameters.AddWithValue("@dname", cmbDepartMent.Text)
        dst = New DataSet
        dadCompany.Fill(dst, "cons")
        If dst.Tables("cons").Rows.Count > 0 Then
            ' An unmatched department name leaves myDepaCode at 0, which is what gets written.
            myDepaCode = Val(dst.Tables("cons").Rows(0).Item("id").ToString)
        Else
            myDepaCode = 0
        End If

        If meAdd_Edit = "add" Then
            Str = "select top 1 id from gcase order by id DESC"
            Dim dadComp As New OleDbDataAdapter(Str, MyCon)
            dst = New DataSet
            dadComp.Fill(dst, "cons")
            If dst.Tables("cons").Rows.Count > 0 Then
                ' The new id is one above the current highest: with a top id of 41 the new row
                ' gets 42, and an empty table starts at 1.
                myId = Val(dst.Tables("cons").Rows(0).Item("id").ToString) + 1
            Else
                myId = 1
            End If

            Str = "insert into gcase([id] ,edate ,cname ,depaCode ) values(? ,? ,?,?)"

            Dim cmdPat As OleDbCommand
            cmdPat = New OleDbCommand
            cmdPat.Connection = MyCon
            cmdPat.CommandText = Str
            cmdPat.Parameters.AddWithValue("@id", myId)
            ' edate is set only on insert; updates leave the original date in place.
            cmdPat.Parameters.AddWithValue("@edate", Today.Date)
            cmdPat.Parameters.AddWithValue("@cname", UCase(txtPatientName.Text))
            cmdPat.Parameters.AddWithValue("@depaCode", myDepaCode)
            cmdPat.ExecuteNonQuery()

        ElseIf DGV.CurrentRow IsNot Nothing Then
            Str = "update gcase set cname=? ,depaCode=?  where id=?"
            Dim cmdPat As OleDbCommand
            cmdPat = New OleDbCommand
            cmdPat.Connection = MyCon
            cmdPat.CommandText = Str
            cmdPat.Parameters.AddWithValue("@cname", UCase(txtPatientName.Text))
            cmdPat.Parameters.AddWithValue("@depaCode", myDepaCode)
            ' The grid is locked during editing, so this is the row that was current when Edit was
            ' pressed.
            cmdPat.Parameters.AddWithValue("@id", DGV.Item("code", DGV.CurrentRow.Index).Value)
            cmdPat.ExecuteNonQuery()
        End If
        Finally
            MyCon.Close()
        End Try
    End Sub

End Class
