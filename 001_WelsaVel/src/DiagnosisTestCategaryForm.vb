' Maintains test categories stored in the testcat table, each with a name, a speciality id (lid)
' pointing into sublabmst, and a print text (prn). fill_DGV loads the categories, joined to their
' speciality names, into the grid. Moving the grid selection copies the current row into the
' detail text boxes and myLabId. Add or Edit unlocks the detail panel and sets meAdd_Edit; Save,
' or Enter in the print box, then runs Add_Lab, which inserts or updates according to that mode,
' and reloads the grid. myTableName and myFieldName are set on Load and must be in place before
' any SQL is built from them.
Imports System.Data.OleDb
Public Class DiagnosisTestCategaryForm


    Public meLoadAs As String
    ''' <summary>
    ''' Table and name column concatenated into the SQL text of Add_Lab and btnDelete_Click, so they
    ''' must hold plain identifiers such as the ones Load assigns.
    ''' </summary>
    Public myTableName As String
    Public myFieldName As String
    ''' <summary>
    ''' Speciality id written to the lid column on save; it is copied from the selected grid row and
    ''' reset to 0 by Add, so a new category saved without picking a speciality gets lid 0.
    ''' </summary>
    Public myLabId As Double

    ''' <summary>
    ''' Id computed by Add_Lab for the next insert.
    ''' </summary>
    Dim myId As Double
    Dim myDepaCode As Double
    Dim myNatuCode As Double
    Dim mySpeCode As Double

    ''' <summary>
    ''' Holds "add" or "edit"; Add_Lab treats any value other than "add", including the initial
    ''' Nothing, as an edit.
    ''' </summary>
    Dim meAdd_Edit As String

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

    '-----------------------------------------------------------------------------------TOOL BUTTONS 
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        meAdd_Edit = "add"
        myLabId = 0

        panelDetail.Enabled = True
        ' Only TextBox controls are cleared; any other control in the panel keeps its state.
        For Each ctrl In panelDetail.Controls
            If TypeOf (ctrl) Is TextBox Then
                ctrl.text = ""
            End If
        Next

        txtLabName.Focus()
        ' The grid and the other buttons stay locked until a save, so the selected row cannot
        ' change while a record is being entered.
        DGV.Enabled = False
        btnAdd.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False
        btnSave.Enabled = True

    End Sub
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click

        ' The text boxes keep the values copied from the selected row, and Add_Lab later updates
        ' the row having that row's id.
        meAdd_Edit = "edit"
        DGV.Enabled = False
        btnAdd.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False

        panelDetail.Enabled = True
        btnSave.Enabled = True
        txtLabName.Focus()

    End Sub
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click


        ' With no selected row there is nothing to delete, so it returns before opening a
        ' connection.
        If DGV.CurrentRow Is Nothing Then Exit Sub
        Dim cn As OleDbConnection = New OleDb.OleDbConnection()
        cn.ConnectionString = connectionString
        cn.Open()
        Try
        Dim strg As String = String.Empty
        ' Deletion is refused when any sublabmst row has lid equal to the selected row's id; the
        ' delete runs only when this lookup returns no rows.
        strg = "select lid from sublabmst WHERE lid=?"
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(strg, cn)
        da.SelectCommand.Parameters.AddWithValue("@lid", DGV.Item("id", DGV.CurrentRow.Index).Value)
        Dim ds As DataSet = New DataSet
        da.Fill(ds, "cons")


        If ds.Tables("cons").Rows.Count = 0 Then

            Dim delcmd As OleDbCommand = New OleDbCommand()
            delcmd.Connection = cn
            delcmd.CommandText = "delete from " & myTableName & " where id=?"
            delcmd.Parameters.AddWithValue("@id", DGV.Item("id", DGV.CurrentRow.Index).Value)

            delcmd.ExecuteNonQuery()

            ' Reloading drops the deleted row and moves the selection to the last row.
            Call fill_DGV()

        Else
            MsgBox(DGV.Item("lname", DGV.CurrentRow.Index).Value & " is Used in Consultant Master")
            DGV.Focus()

        End If
        Finally
            ' The connection is closed on both branches, and also when a query throws.
            cn.Close()
        End Try
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Only a non-empty name is saved; in both branches the form returns to browse mode, with
        ' the panel locked, the grid enabled and Save disabled.
        If txtLabName.Text.Length > 0 Then
            Call Add_Lab()
            ' fill_DGV runs even when Add_Lab rejected a duplicate name, and its final selection
            ' overwrites the text boxes with the last row.
            Call fill_DGV()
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

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click

        ' The same close-then-restore-main-form sequence is repeated by the Escape handlers of the
        ' grid and the text boxes.
        Me.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub
    '-----------------------------------------------------------------------------------------------------------
    Private Sub DiagnosisTestCategaryForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' Set before fill_DGV and before any save or delete, because those build their SQL from
        ' these two names.
        myTableName = "testcat"
        myFieldName = "Lname"
        Call AlignMe()
        Call fill_DGV()

    End Sub
    '-----------------------------------------------------------------------------------------------------------
    Sub AlignMe()
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1

        For Each ctrl In panelDetail.Controls
            If TypeOf (ctrl) Is TextBox Then
                ctrl.text = ""
            End If
        Next


        ' Centres each panel horizontally, e.g. form width 1000 and panel width 600 give Left 200.
        panelDetail.Left = (Me.Width - panelDetail.Width) / 2
        panelDetail.Top = panelButton.Top + panelButton.Height + 5

        panelButton.Left = (Me.Width - panelButton.Width) / 2
        ' This undoes the offset used just above: with panelButton.Top 400 and Height 50,
        ' panelDetail.Top becomes 455 and panelButton.Top returns to 455 - 50 - 5 = 400.
        panelButton.Top = panelDetail.Top - panelButton.Height - 5

        panelGrid.Left = (Me.Width - panelGrid.Width) / 2
        panelGrid.Top = lblTitle.Height
        ' The grid stretches from below the title down to the top of the button panel.
        panelGrid.Height = panelButton.Top - panelGrid.Top

        panelDetail.Enabled = False
        btnSave.Enabled = False

    End Sub
    '-----------------------------------------------------------------------------------------------------------
    Sub fill_DGV()

        ' Columns are cleared so that binding the new table regenerates them from its fields.
        DGV.Columns.Clear()
        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 6)

        ' Alternate rows are 10 units darker in each channel, e.g. a back colour of 240,240,240
        ' gives 230,230,230.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        DGV.ColumnHeadersVisible = True
        DGV.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Single

        With DGV
            'record ko bad jo size
            .RowTemplate.Height = 28
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        End With


        Dim cn As OleDbConnection = New OleDb.OleDbConnection()
        cn.ConnectionString = connectionString
        cn.Open()
        Dim strg As String = String.Empty
        ' This is an implicit inner join, so a category whose lid matches no sublabmst id (for
        ' example lid 0 when no row has id 0) is not listed.
        strg = "select t.*,l.lname AS sname from testcat as t,sublabmst as l where l.id=t.lid order by T.lname"
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(strg, cn)
        Dim ds As DataSet = New DataSet
        da.Fill(ds, "cons")
        cn.Close()
        DGV.DataSource = (ds.Tables("cons"))

        ' Every column is hidden first, and then only the name and speciality columns are shown,
        ' each at half the grid width.
        For i = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False
        Next

        DGV.Columns("lname").Visible = True
        DGV.Columns("lname").DisplayIndex = 0
        DGV.Columns("lname").Width = DGV.Width / 2
        DGV.Columns("lname").HeaderText = "Categary Name"
        DGV.Columns("sname").Visible = True
        DGV.Columns("sname").DisplayIndex = 1
        DGV.Columns("sname").Width = DGV.Width / 2
        DGV.Columns("sname").HeaderText = "Speciality"
        DGV.Refresh()
        ' Selects the last row, which in this ordering has the alphabetically last name.
        If DGV.RowCount > 0 Then DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("lname")
        ' Called directly so the text boxes and myLabId are refreshed from the current row even
        ' when the selection raised no event.
        Call DGV_SelectionChanged(DGV, New System.EventArgs())


    End Sub
    '---------------------------------------------------------------------------------------------------------

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()

            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()

        End If


    End Sub

    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged


        ' Each assignment that fails, e.g. when there is no current row, is
        ' skipped alone and that text box keeps its old value.
        On Error Resume Next
        txtLabName.Text = DGV.Item("Lname", DGV.CurrentRow.Index).Value
        txtSpeciality.Text = DGV.Item("sname", DGV.CurrentRow.Index).Value
        txtPrint.Text = DGV.Item("prn", DGV.CurrentRow.Index).Value.ToString
        ' Val turns an empty or non-numeric lid into 0.
        myLabId = Val(DGV.Item("lid", DGV.CurrentRow.Index).Value.ToString)
    End Sub

    Private Sub txtAll_Enter(sender As Object, e As EventArgs) Handles txtPrint.Enter, txtLabName.Enter, txtSpeciality.Enter
        ' sender is used late bound, so these handlers work for any control that has BackColor and
        ' ForeColor.
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtAll_Leave(sender As Object, e As EventArgs) Handles txtPrint.Leave, txtLabName.Leave, txtSpeciality.Leave
        sender.BackColor = Color.Bisque
        sender.ForeColor = Color.MediumBlue
    End Sub

    Private Sub txtLab_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPrint.KeyPress, txtLabName.KeyPress, txtSpeciality.KeyPress
        ' Character 27 is Escape; unlike the grid handler, this one restores the main form before
        ' closing this form.
        If Asc(e.KeyChar) = 27 Then

            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()

            Me.Close()

        End If
    End Sub

    Private Sub txtLabName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLabName.KeyDown
        ' Enter moves focus along name, speciality, print.
        If e.KeyCode = Keys.Enter Then
            txtSpeciality.Focus()
        End If
    End Sub

    Private Sub txtSpeciality_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSpeciality.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtPrint.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtLabName.Focus()
        Else
            ' Any key other than Enter or Up, including Down or a letter, opens a selection list
            ' over sublabmst instead of typing into the box; this form is disabled while the list
            ' is shown.
            Me.Enabled = False
            ' sltIndex and IndexShadow are shared counters into shared form arrays; each increment
            ' gives the new list and its shadow their own slot.
            sltIndex += 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "lname"
            newSelectionListForm(sltIndex).myTableName = "sublabmst"
            newSelectionListForm(sltIndex).myGroupBy = "no"
            newSelectionListForm(sltIndex).meFocusTo = txtSpeciality
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT SPECIALITY"
            IndexShadow += 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            Call newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()

            ' Marks the key as handled so the text box does not process it further.
            e.Handled = True
        End If
    End Sub

    Private Sub txtPrint_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPrint.KeyDown
        ' Enter in the print box saves exactly as btnSave_Click does.
        If e.KeyCode = Keys.Enter Then

            If txtLabName.Text.Length > 0 Then
                Call Add_Lab()
                Call fill_DGV()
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
    End Sub

    Sub Add_Lab()
        Dim mySql As String
        ' An edit needs a selected row to take its id from; an add does not.
        If meAdd_Edit <> "add" AndAlso DGV.CurrentRow Is Nothing Then Exit Sub
        Dim cn As OleDbConnection = New OleDb.OleDbConnection()
        cn.ConnectionString = connectionString
        cn.Open()
        Try

        If meAdd_Edit = "add" Then
            ' A name already present in the table blocks the insert.
            mySql = "select id from " & myTableName & " WHERE " & myFieldName & "=?"
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(mySql, cn)
            da.SelectCommand.Parameters.AddWithValue("@lname", txtLabName.Text)
            Dim ds As DataSet = New DataSet
            da.Fill(ds, "cons")
            If ds.Tables("cons").Rows.Count = 0 Then

                ' The next id is the highest id plus one, e.g. highest 41 gives 42; an empty table
                ' starts at 1.
                mySql = "select top 1 id from " & myTableName & " order by id DESC"
                Dim da1 As OleDbDataAdapter = New OleDbDataAdapter(mySql, cn)
                Dim ds1 As DataSet = New DataSet
                da1.Fill(ds1, "cons")
                If ds1.Tables("cons").Rows.Count > 0 Then
                    myId = Val(ds1.Tables("cons").Rows(0).Item("id").ToString) + 1
                Else
                    myId = 1
                End If


                ' OleDb binds ? by position, not by parameter name, so values must be added in
                ' column order; here the encrypted user name fills ceby and the encrypted date
                ' fills cebd.
                mySql = "insert into " & myTableName & "([id] ,edate ," & myFieldName & ",lid,prn,ceby,cebd) values(?,?,?,?,?,?,?)"
                Dim cmd0 As OleDbCommand = New OleDbCommand()
                cmd0.Connection = cn
                cmd0.CommandText = mySql
                cmd0.Parameters.AddWithValue("@id", myId)
                cmd0.Parameters.AddWithValue("@edate", Today.Date)
                cmd0.Parameters.AddWithValue("@lname", txtLabName.Text)
                cmd0.Parameters.AddWithValue("@lid", myLabId)
                cmd0.Parameters.AddWithValue("@prn", txtPrint.Text)
                cmd0.Parameters.AddWithValue("@cebd", EncryptDecrypt.EncryptData(currentuserNAME))
                cmd0.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(Now.Date))
                cmd0.ExecuteNonQuery()

            Else
                ' On a duplicate the name box is cleared and nothing is written.
                MsgBox(txtLabName.Text & " Allready Exist")
                txtLabName.Text = ""
            End If
        Else

            ' Excluding the row's own id lets an edit keep its unchanged name while still refusing
            ' a name that another row uses.
            mySql = "select id from " & myTableName & " WHERE " & myFieldName & "=? and id<>?"
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(mySql, cn)
            da.SelectCommand.Parameters.AddWithValue("@lname", txtLabName.Text)
            da.SelectCommand.Parameters.AddWithValue("@id", DGV.Item("id", DGV.CurrentRow.Index).Value)
            Dim ds As DataSet = New DataSet
            da.Fill(ds, "cons")
            If ds.Tables("cons").Rows.Count = 0 Then
                ' Position again decides binding: cmby gets the encrypted user name, cmbd gets the
                ' encrypted date, and the id is added last to match the final ? in the WHERE
                ' clause.
                mySql = "update " & myTableName & " set " & myFieldName & "=?,lid=?,prn=?,cmby=?,cmbd=?  where id=?"
                Dim cmd0 As OleDbCommand = New OleDbCommand()
                cmd0.Connection = cn
                cmd0.CommandText = mySql
                cmd0.Parameters.AddWithValue("@cname", txtLabName.Text)
                cmd0.Parameters.AddWithValue("@lid", myLabId)
                cmd0.Parameters.AddWithValue("@prn", txtPrint.Text)
                cmd0.Parameters.AddWithValue("@cebd", EncryptDecrypt.EncryptData(currentuserNAME))
                cmd0.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(Now.Date))
                cmd0.Parameters.AddWithValue("@id", DGV.Item("id", DGV.CurrentRow.Index).Value)
                cmd0.ExecuteNonQuery()
            Else
                MsgBox(txtLabName.Text & " Allready Exist")
                txtLabName.Text = ""
            End If
        End If
        Finally
            ' Closes the connection whether the insert or update succeeds or throws.
            cn.Close()
        End Try

    End Sub

End Class
