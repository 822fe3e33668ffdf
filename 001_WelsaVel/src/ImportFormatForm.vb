' Edits one import format, which pairs field names in the left grid with column names and data
' types in the right grid, and stores it in the imDet table under myFormatCode. On load, AlignMe
' sizes the layout and builds the grid columns, then Load_Format fills both grids row by row and
' adds one trailing blank row to each. Row i of the left grid always pairs with row i of the right
' grid, and deleting, editing and saving all depend on that pairing. Pressing Enter on a left row
' opens FormatFieldListForm, and pressing Enter in the type box writes the overlay text boxes back
' into the current row. Ctrl+S saves after a confirmation and replaces every stored row for the
' code inside one transaction.
Imports System.Data.OleDb
Imports WelsaVel.ColorMenuModule
Public Class ImportFormatForm
    ''' <summary>
    ''' meLoadAs holds "ITEM" or "LEDGER". It picks the field list that is offered and is saved in
    ''' the ufor column.
    ''' </summary>
    Public meLoadAs, meLoadFrom As String
    ''' <summary>
    ''' myFormatCode is the key for the imDet rows that are read and replaced, and myFormatName is
    ''' shown in the title and saved as fname.
    ''' </summary>
    Public myFormatName, myFormatCode As String
    ''' <summary>
    ''' Set on each Enter in the left grid. True means the current row already holds a field, so the
    ''' edit overwrites that row and does not append a new blank row.
    ''' </summary>
    Dim myModify As Boolean = False
    Dim myColor As Colors
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    ''' <summary>
    ''' Fills the parent area and splits it into two equal panels, with the right grid beside the
    ''' left grid and sized to match it.
    ''' </summary>
    Private Sub AlignMe()
        Me.Width = mainwidth
        Me.Height = mainheight2
        Me.Left = 0
        Me.Top = 0

        myColor = New Colors
        ' Loads the colour set into module-level values, then copies them into myColor so every
        ' handler below uses one consistent palette.
        Load_Color_From_ColorMenu(ColorMenu.Window1)
        myColor.colorMybaseBack = ColorFormBack
        myColor.colorMybaseLabelFore = ColorLableFore
        myColor.colorMybaseTextFore = ColorTextFore
        myColor.colorMybaseSelectedBack = ColorSelectedBack
        myColor.colorMybaseSelectedFore = ColorSelectedFore
        myColor.colorMybaseSelectedForeDGV = ColorSelectedForeDGV
        Me.BackColor = myColor.colorMybaseBack

        lblTitle.Text = "FORMAT FOR :  " & meLoadAs & "     Name: " & myFormatName

        panelLeft.Left = 0
        panelLeft.Top = lblTitle.Height
        panelLeft.Height = Me.Height - lblTitle.Height
        panelLeft.Width = Me.Width / 2

        lblVari.Left = 5
        lblVari.Top = 0
        lblVari.Width = panelLeft.Width - 10
        lblVari.Text = "MY FIELD"

        DGV_LEFT.Left = 5
        DGV_LEFT.Width = panelLeft.Width - 10
        ' Rounds the grid height down to a whole number of 28-pixel rows. For a 600-pixel panel
        ' with a 20-pixel label, (600-20-20)/28 = 20 rows, giving a height of 560.
        DGV_LEFT.Height = Int((panelLeft.Height - lblVari.Height - 20) / 28) * 28
        ' Centres the grid in the space below the label. With the same numbers, the top is 20 +
        ' (600-20-560)/2 = 30.
        DGV_LEFT.Top = lblVari.Height + (panelLeft.Height - lblVari.Height - DGV_LEFT.Height) / 2

        txtVari.Left = 5
        txtVari.Width = DGV_LEFT.Width
        txtVari.Top = DGV_LEFT.Top
        txtVari.BackColor = myColor.colorMybaseBack
        txtVari.Visible = False


        panelRight.Width = panelLeft.Width
        panelRight.Height = panelLeft.Height
        panelRight.Top = panelLeft.Top
        panelRight.Left = panelLeft.Width - 1

        DGV_RIGHT.Width = DGV_LEFT.Width
        DGV_RIGHT.Height = DGV_LEFT.Height
        DGV_RIGHT.Top = DGV_LEFT.Top
        DGV_RIGHT.Left = 5

        lblColn.Left = 5
        lblColn.Width = 150
        lblColn.Top = 0

        txtColn.Left = 5
        txtColn.Width = 150
        txtColn.Top = DGV_RIGHT.Top
        txtColn.BackColor = myColor.colorMybaseBack
        txtColn.Visible = False

        lblDtype.Left = 150
        lblDtype.Width = DGV_RIGHT.Width - 150
        lblDtype.Top = 0

        txtDtype.Left = 150
        txtDtype.Width = DGV_RIGHT.Width - 150
        txtDtype.Top = DGV_RIGHT.Top
        txtDtype.BackColor = myColor.colorMybaseBack
        txtDtype.Visible = False

        FormatDataGridView(DGV_LEFT, StyleGrid.Bold, myColor.colorMybaseBack, "Courier New", myColor.colorMybaseTextFore, myColor.colorMybaseSelectedBack, myColor.colorMybaseSelectedFore, 6)
        ' Alternate rows are drawn 10 units darker on each colour channel than the base
        ' background.
        DGV_LEFT.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R - 10, myColor.colorMybaseBack.G - 10, myColor.colorMybaseBack.B - 10))
        DGV_LEFT.RowTemplate.Height = 28
        DGV_LEFT.Columns.Add("vari", "")
        DGV_LEFT.Columns("vari").Width = DGV_LEFT.Width

        ' Selection colours equal the normal colours, so the right grid shows no highlight of its
        ' own.
        FormatDataGridView(DGV_RIGHT, StyleGrid.Bold, myColor.colorMybaseBack, "Courier New", myColor.colorMybaseTextFore, myColor.colorMybaseBack, myColor.colorMybaseTextFore, 6)
        DGV_RIGHT.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R - 10, myColor.colorMybaseBack.G - 10, myColor.colorMybaseBack.B - 10))
        DGV_RIGHT.RowTemplate.Height = 28
        DGV_RIGHT.Columns.Add("coln", "")
        DGV_RIGHT.Columns("coln").Width = 150
        DGV_RIGHT.Columns.Add("dtype", "")
        DGV_RIGHT.Columns("dtype").Width = DGV_RIGHT.Width - 150

        ' The right grid cannot take focus and only follows the selection of the left grid.
        DGV_RIGHT.Enabled = False
    End Sub
    Private Sub Load_Format()
        Dim mycon As OleDbConnection
        mycon = New OleDbConnection
        mycon.ConnectionString = connectionString
        mycon.Open()
        Dim mycmd As OleDbCommand
        mycmd = New OleDbCommand
        mycmd.Connection = mycon
        mycmd.CommandText = "select * from imDet where code=?"
        mycmd.Parameters.AddWithValue("@code", myFormatCode)
        Dim myadd As OleDbDataAdapter = New OleDbDataAdapter(mycmd)
        Dim mydt As DataTable = New DataTable
        myadd.Fill(mydt)
        mycon.Close()
        ' Adds each stored row to both grids in the same step so that their indices stay aligned.
        For Each r As DataRow In mydt.Rows
            DGV_LEFT.Rows.Add()
            DGV_LEFT.Rows(DGV_LEFT.Rows.Count - 1).Cells("vari").Value = r("vari")
            DGV_RIGHT.Rows.Add()
            With DGV_RIGHT.Rows(DGV_RIGHT.Rows.Count - 1)
                .Cells("coln").Value = r("coln")
                .Cells("dtype").Value = r("dtype")
            End With
        Next
        ' The trailing blank pair serves as the insertion point for new fields, and Save_Format
        ' leaves it out.
        DGV_LEFT.Rows.Add()
        DGV_RIGHT.Rows.Add()
    End Sub
    Private Sub ImportFormatForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AlignMe()
        Load_Format()
    End Sub
    Private Sub DGV_LEFT_Enter(sender As Object, e As EventArgs) Handles DGV_LEFT.Enter
        DGV_LEFT.DefaultCellStyle.SelectionBackColor = myColor.colorMybaseSelectedBack
        DGV_LEFT.DefaultCellStyle.SelectionForeColor = myColor.colorMybaseSelectedFore
    End Sub
    Private Sub DGV_LEFT_Leave(sender As Object, e As EventArgs) Handles DGV_LEFT.Leave
        DGV_LEFT.DefaultCellStyle.SelectionBackColor = myColor.colorMybaseBack
        DGV_LEFT.DefaultCellStyle.SelectionForeColor = myColor.colorMybaseTextFore
    End Sub
    Private Sub DGV_LEFT_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_LEFT.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ImportFormatMenuForm.Enabled = True
            ImportFormatMenuForm.DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            ' A non-empty field marks an edit of an existing row. An empty field marks the blank
            ' row, so a new row is added after the edit.
            If DGV_LEFT("vari", DGV_LEFT.CurrentRow.Index).Value <> "" Then
                myModify = True
            Else
                myModify = False
            End If
            ' This form stays disabled while the field list is open. meLoadFrom tells the list
            ' which form called it.
            Me.Enabled = False
            If meLoadAs = "ITEM" Then
                FormatFieldListForm.meLoadAs = "ITEM"
            ElseIf meLoadAs = "LEDGER" Then
                ' A LEDGER format offers the full "ALL" field list.
                FormatFieldListForm.meLoadAs = "ALL"
            End If
            FormatFieldListForm.meLoadFrom = Me.Name
            FormatFieldListForm.Show()
            FormatFieldListForm.DGV.Focus()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Delete Then
            Dim ii As Integer = DGV_LEFT.CurrentRow.Index
            ' The trailing blank row is never deleted. The same index is removed from both grids
            ' to keep the pairs intact.
            If ii < DGV_LEFT.Rows.Count - 1 Then
                DGV_LEFT.Rows.RemoveAt(ii)
                DGV_RIGHT.Rows.RemoveAt(ii)
            End If
        End If
    End Sub
    Private Sub DGV_LEFT_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV_LEFT.KeyPress
        ' Character 19 is Ctrl+S. Saving needs at least one real row besides the blank one.
        If Asc(e.KeyChar) = 19 Then
            If DGV_LEFT.Rows.Count > 1 Then
                reply = MsgBox("Save Changes", MsgBoxStyle.YesNo)
                If reply = vbYes Then
                    Save_Format()
                    Me.Close()
                    ImportFormatMenuForm.Enabled = True
                    ImportFormatMenuForm.DGV.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub DGV_LEFT_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_LEFT.SelectionChanged
        ' Places the overlay boxes over the current row. For example, row 7 with row 3 as the
        ' first visible row puts them (7-3)*28 = 112 pixels below the grid top.
        txtVari.Top = (DGV_LEFT.CurrentRow.Index - DGV_LEFT.FirstDisplayedScrollingRowIndex) * 28 + DGV_LEFT.Top
        txtColn.Top = txtVari.Top
        txtDtype.Top = txtVari.Top
        txtVari.Text = DGV_LEFT("vari", DGV_LEFT.CurrentRow.Index).Value
        ' Errors here are ignored, which covers the case where the right grid does not yet hold a
        ' row at this index.
        Try
            DGV_RIGHT.Rows(DGV_LEFT.CurrentRow.Index).Selected = True
            DGV_RIGHT.CurrentCell = DGV_RIGHT.Rows(DGV_LEFT.CurrentRow.Index).Cells(0)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' One handler serves all three overlay boxes, so it acts on the sender rather than on a named
    ''' control.
    ''' </summary>
    Private Sub txtVari_Enter(sender As Object, e As EventArgs) Handles txtVari.Enter, txtColn.Enter, txtDtype.Enter
        sender.BackColor = myColor.colorMybaseSelectedBack
        sender.ForeColor = myColor.colorMybaseSelectedFore
    End Sub
    Private Sub txtVari_Leave(sender As Object, e As EventArgs) Handles txtVari.Leave, txtColn.Leave, txtDtype.Leave
        sender.BackColor = myColor.colorMybaseBack
        sender.ForeColor = myColor.colorMybaseTextFore
    End Sub
    ''' <summary>
    ''' Escape hides the overlays without writing anything, and Enter moves on to the type box.
    ''' </summary>
    Private Sub txtColn_KeyDown(sender As Object, e As KeyEventArgs) Handles txtColn.KeyDown
        If e.KeyCode = Keys.Escape Then
            txtVari.Visible = False
            txtColn.Visible = False
            txtDtype.Visible = False
            DGV_LEFT.Enabled = True
            DGV_LEFT.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            txtDtype.Focus()
        End If
    End Sub
    Private Sub txtDtype_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDtype.KeyDown
        ' Every key is passed to ChangeTextForAll with the options "Text,Double" before Escape or
        ' Enter is handled.
        ChangeTextForAll(Me, e.KeyCode, txtDtype, "Text,Double")
        If e.KeyCode = Keys.Escape Then
            txtVari.Visible = False
            txtColn.Visible = False
            txtDtype.Visible = False
            DGV_LEFT.Enabled = True
            DGV_LEFT.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            txtVari.Visible = False
            txtColn.Visible = False
            txtDtype.Visible = False
            DGV_LEFT("vari", DGV_LEFT.CurrentRow.Index).Value = txtVari.Text
            ' Column names are always stored in upper case.
            DGV_RIGHT("coln", DGV_LEFT.CurrentRow.Index).Value = UCase(txtColn.Text)
            DGV_RIGHT("dtype", DGV_LEFT.CurrentRow.Index).Value = txtDtype.Text
            DGV_LEFT.Enabled = True
            ' When the blank row was edited, a new blank pair is appended so that one empty row
            ' always stays at the end.
            If myModify = False Then
                DGV_LEFT.Rows.Add()
                DGV_RIGHT.Rows.Add()
            End If
            ' A row below the current one always exists, either the blank row just appended or the
            ' next existing row, so moving down by one is always valid.
            DGV_LEFT.Rows(DGV_LEFT.CurrentRow.Index + 1).Selected = True
            DGV_LEFT.CurrentCell = DGV_LEFT.Rows(DGV_LEFT.CurrentRow.Index + 1).Cells("vari")
            ' CurrentRow now refers to the row just selected, so the right grid follows the left
            ' grid to the new index.
            DGV_RIGHT.Rows(DGV_LEFT.CurrentRow.Index).Selected = True
            DGV_RIGHT.CurrentCell = DGV_RIGHT.Rows(DGV_LEFT.CurrentRow.Index).Cells("coln")
            DGV_LEFT.Focus()
            ' Called directly so that the overlays move to the new row and txtVari shows its
            ' value.
            DGV_LEFT_SelectionChanged(DGV_LEFT, New EventArgs)
            txtVari.Text = ""
            txtColn.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Replaces the stored format by deleting every row for the code and inserting the grid rows,
    ''' all inside one transaction.
    ''' </summary>
    Private Sub Save_Format()
        Dim mycon As OleDbConnection
        mycon = New OleDbConnection
        mycon.ConnectionString = connectionString
        mycon.Open()
        Dim mycmd As OleDbCommand
        mycmd = New OleDbCommand
        mycmd.Connection = mycon
        Dim mytr As OleDbTransaction = mycon.BeginTransaction()
        mycmd.Transaction = mytr
        Try
        mycmd.CommandText = "delete from imDet where code=?"
        mycmd.Parameters.AddWithValue("@code", myFormatCode)
        mycmd.ExecuteNonQuery()
        ' Stops at Count-2 to skip the trailing blank row. With three real rows plus the blank
        ' row, indices 0 to 2 are saved.
        For i As Integer = 0 To DGV_LEFT.Rows.Count - 2
            ' A fresh command for each row keeps parameters from earlier rows from piling up. Each
            ' command must join the transaction.
            mycmd = New OleDbCommand
            mycmd.Connection = mycon
            mycmd.Transaction = mytr
            mycmd.CommandText = "insert into imDet(code,fname,ufor,vari,coln,dtype) values(?,?,?,?,?,?)"
            mycmd.Parameters.AddWithValue("@code", myFormatCode)
            mycmd.Parameters.AddWithValue("@fname", myFormatName)
            mycmd.Parameters.AddWithValue("@ufor", meLoadAs)
            mycmd.Parameters.AddWithValue("@vari", DGV_LEFT("vari", i).Value)
            mycmd.Parameters.AddWithValue("@coln", DGV_RIGHT("coln", i).Value)
            mycmd.Parameters.AddWithValue("@dtype", DGV_RIGHT("dtype", i).Value)
            mycmd.ExecuteNonQuery()
        Next
            mytr.Commit()
        Catch
            mytr.Rollback()
            mycon.Close()
            Throw
        End Try
        mycon.Close()
    End Sub
End Class
