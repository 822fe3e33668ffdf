' Lists the salt records (supportall rows whose sgcode is 'SALT') in a keyboard-driven grid and,
' depending on meLoadAs, lets the user create, edit and delete them, tick several to filter an
' item list, pick one for the item editor, or bulk-edit the three Yes/No flag columns in place.
' The Load event runs AlignMe to size and color the controls and then Load_Salt to fill the grid,
' so the palette in myColor exists before the grid is formatted. DGV_KeyDown dispatches Enter,
' Escape, F2, F3 and Delete, DGV_KeyPress does prefix search and checkbox keys, and the text-box
' handlers save through SaltAdd, SaltUpdate or Update_Changes. The form-level fields lastKeyCode,
' mySaltCode, SomeChange and r carry state from one handler to the next.
Imports System.Data.OleDb
Public Class SaltListForm
    'must be public to set the propery before loadinf SaltListForm
    Dim myColor As Colors
    ''' <summary>
    ''' Mode string compared with "multiediting", "multiselect", "addedititem" and "catEdit"; any
    ''' other value gives the centered 800x550 layout in which Enter and Escape do nothing and only
    ''' F2, F3 and Delete act.
    ''' </summary>
    Public meLoadAs As String
    ''' <summary>
    ''' Only the value "itemform" is acted on, by selectSalt and by Escape in multiselect mode; with
    ''' any other value those paths leave this form open.
    ''' </summary>
    Public meLoadFrom As String
    ''' <summary>
    ''' Code of the row last acted on: set by Enter in addedititem mode, by F3 and by Delete, and
    ''' used as the key by SaltUpdate and SaltDelete.
    ''' </summary>
    Public mySaltCode As String
    Public mySaltName As String
    ''' <summary>
    ''' Becomes True once an in-grid flag edit is committed; Escape in multiediting mode then raises
    ''' the save panel instead of closing, and only closing the form clears it.
    ''' </summary>
    Dim SomeChange As Boolean = False
    ''' <summary>
    ''' Holds F2 or F3 from when the entry panel was opened, so the save handler knows whether to
    ''' insert or update; set back to 0 after a save or an Escape from the entry fields.
    ''' </summary>
    Public lastKeyCode As Integer
    ''' <summary>
    ''' Index of the current grid row at the last KeyDown or KeyPress; DGV_KeyPress uses it to place
    ''' the three Main boxes over that row before updating it.
    ''' </summary>
    Dim r As Double = 0
    ''' <summary>
    ''' The public mode fields are read only in the Load handler, so they can be assigned after this
    ''' constructor runs and before the form is shown.
    ''' </summary>
    Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Lays the form out in one of two shapes: the full main area with the three flag columns in
    ''' multiediting mode, or a centered 800x550 box otherwise. Every position after section (2) is
    ''' computed from Me.Width and Me.Height, so the size has to be set first. It also hides the
    ''' save and create panels, which is why it is run again after SaltAdd.
    ''' </summary>
    Private Sub AlignMe()
        '(1) Set Back Color of This Form
        myColor = New Colors
        Load_Color_From_ColorMenu(ColorMenu.Window1)
        ' myColor keeps its own copies of the six palette colors (Color is a value type), so later
        ' changes to the globals do not reach this form until AlignMe runs again.
        myColor.colorMybaseBack = ColorFormBack
        myColor.colorMybaseLabelFore = ColorLableFore
        myColor.colorMybaseTextFore = ColorTextFore
        myColor.colorMybaseSelectedBack = ColorSelectedBack
        myColor.colorMybaseSelectedFore = ColorSelectedFore
        myColor.ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        '(2)=========Assign Width and Height
        If meLoadAs = "multiediting" Then
            'this is main form of salt Edit
            Me.Width = mainwidth
            Me.Height = mainheight2
            Me.Left = 0
            Me.Top = 0
            'this is main form of salt Edit
            lblNarcoTop.Visible = True
            panelNarco.Visible = True
            lblSchHTop.Visible = True
            panelSchH.Visible = True
            lblSchH1Top.Visible = True
            panelSchH1.Visible = True
        Else
            Me.Width = 800
            Me.Height = 550
            ' Centered inside the main area: with mainwidth 1024 the left edge is (1024 - 800) / 2
            ' = 112.
            Me.Left = (mainwidth - Me.Width) / 2
            Me.Top = (mainheight2 - Me.Height) / 2
            ' With zero-width headers the right-to-left placement below puts lblNarcoTop.Left at
            ' Me.Width - 10 - 5 - 5 = 780 for an 800-wide form, and DGV.Width shrinks to
            ' lblSalt.Width alone.
            lblSchH1Top.Width = 0 : lblSchHTop.Width = 0 : lblNarcoTop.Width = 0
        End If
        'this only visible in multi edit
        BackColor = myColor.colorMybaseBack
        ' The Main boxes take the form color so that, when moved over a grid row, they blend with
        ' it until focused.
        txtNarcoMain.BackColor = myColor.colorMybaseBack
        txtSchHMain.BackColor = myColor.colorMybaseBack
        txtSchH1Main.BackColor = myColor.colorMybaseBack
        '(3)=========Assign Left and Top space is space from main(top) win
        '====Assign Left, Top, Width, Height of Panels and other controls
        panelHeader.Left = 0 : panelHeader.Top = lblTitle.Height : panelHeader.Width = Me.Width
        lblSalt.Left = 5
        'names
        lblSchH1Top.Left = Me.Width - lblSchH1Top.Width - 10
        lblSchHTop.Left = lblSchH1Top.Left - lblSchHTop.Width - 5
        lblNarcoTop.Left = lblSchHTop.Left - lblNarcoTop.Width - 5
        'names
        If meLoadAs = "multiediting" Then
            'this is main form of salt Edit
            lblSalt.Width = lblNarcoTop.Left
        Else
            lblSalt.Width = Me.Width
        End If
        panelCommand.Left = 0 : panelCommand.Width = Me.Width
        ' Panels are stacked bottom-up: command panel at the very bottom, footer above it, search
        ' above that, each overlapping the one below by 1 pixel.
        panelCommand.Top = Me.Height - panelCommand.Height
        panelFooterLeft.Left = 0 : panelFooterLeft.Width = Me.Width
        panelFooterLeft.Top = panelCommand.Top - panelFooterLeft.Height + 1
        panelSearch.Left = 0 : panelSearch.Width = Me.Width
        panelSearch.Top = panelFooterLeft.Top - panelSearch.Height + 1
        'DVG
        panelDGV.Left = 0 : panelDGV.Width = Me.Width
        panelDGV.Top = panelHeader.Top + panelHeader.Height - 1
        ' The grid panel fills the gap from the header's bottom edge down to the search panel.
        panelDGV.Height = panelSearch.Top - panelDGV.Top + 1
        ' Rounds the grid height down to whole 28-pixel rows after a 20-pixel margin: a 400-pixel
        ' panel gives Int(380 / 28) = 13 rows or 364 pixels, and the next line centers that with
        ' an 18-pixel gap on top. The 28 matches RowTemplate.Height in Load_Salt and the row
        ' arithmetic in DGV_KeyPress.
        DGV.Height = Int((panelDGV.Height - 20) / 28) * 28
        DGV.Top = (panelDGV.Height - DGV.Height) / 2
        ' The grid is as wide as the name column plus the three flag headers, so in the centered
        ' layout it equals lblSalt.Width.
        DGV.Left = 5 : DGV.Width = lblSalt.Width + lblNarcoTop.Width + lblSchHTop.Width + lblSchH1Top.Width
        'narco
        panelNarco.Left = lblNarcoTop.Left
        panelNarco.Top = panelHeader.Top
        panelNarco.Height = panelSearch.Top - panelNarco.Top
        'schedule H
        panelSchH.Left = lblSchHTop.Left
        panelSchH.Top = panelHeader.Top
        panelSchH.Height = panelSearch.Top - panelSchH.Top
        'schedule H1
        panelSchH1.Left = lblSchH1Top.Left - 5
        panelSchH1.Top = panelHeader.Top
        panelSchH1.Height = panelSearch.Top - panelSchH1.Top
        '====
        'text box for narco
        txtNarcoMain.Left = panelNarco.Left
        txtNarcoMain.Width = panelSchH.Left - txtNarcoMain.Left
        'text box for schedule H
        txtSchHMain.Left = panelSchH.Left
        txtSchHMain.Width = panelSchH1.Left - txtSchHMain.Left
        'text box for schedule H1
        txtSchH1Main.Left = panelSchH1.Left
        txtSchH1Main.Width = Me.Width - txtSchH1Main.Left
        '====
        '====
        'panelsave
        panelSave.Left = (Me.Width - panelSave.Width) / 2
        panelSave.Top = (Me.Height - panelSave.Height) / 2
        panelSave.Visible = False
        'panelnew category
        panelCreateCateg.Left = (Me.Width - panelCreateCateg.Width) / 2
        panelCreateCateg.Top = (Me.Height - panelCreateCateg.Height) / 2
        panelCreateCateg.Visible = False
        'shadow
        panelShadow.Visible = False
    End Sub
    ''' <summary>
    ''' Reads every SALT row with a non-empty parnam, ordered by name, binds it to the grid and
    ''' hides all bound columns except those the current mode needs. The extra constant column updt
    ''' starts at 'N' on each row; the in-grid flag edit sets it to 'Y' and Update_Changes writes
    ''' back only those rows. Run at load and again after every add, update and delete.
    ''' </summary>
    Public Sub Load_Salt()
        Try
            '.........section(1)
            DGV.RowTemplate.Height = 28
            SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, myColor.colorMybaseBack, "Courier New", myColor.colorMybaseTextFore, myColor.colorMybaseSelectedBack, myColor.colorMybaseSelectedFore, 6)
            ' Alternate rows use the base color darkened by 10 in each channel, e.g. (240,240,230)
            ' becomes (230,230,220).
            DGV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R - 10, myColor.colorMybaseBack.G - 10, myColor.colorMybaseBack.B - 10))
            '.........section(2)
            Dim jconn As OleDbConnection = New OleDbConnection
            Dim JSql As String = String.Empty
            jconn.ConnectionString = connectionString
            jconn.Open()

            Dim GetDataSet As New DataSet
            'prn
            JSql = "select sgcode,code,sname,parnam,misc1,misc2,misc3,misc4,misc5,misc6,misc7,misc8,'N' as updt" _
            & " from supportall where sgcode='SALT' AND parnam<>'' order by parnam "
            Dim GetAdapter As New OleDbDataAdapter(JSql, jconn)
            Try
                ' If Fill throws, the dialog labelled "1" is shown; the table lookup below then
                ' finds no table and the outer handler shows the dialog labelled "2".
                GetAdapter.Fill(GetDataSet, "supportall_Table")
                jconn.Close() : jconn = Nothing
            Catch ex As Exception
                ErrorInfoForm.lblLineNo.Text = "1"
                ErrorInfoForm.lblOnPage.Text = "Load_Salt"
                ErrorInfoForm.lblDetail.Text = "Getting Salt list from database"
                ErrorInfoForm.ShowDialog()
            End Try
            'GetDataSet will have the current salt list
            '.........section(3)
            'load data in grid
            If GetDataSet.Tables("supportall_Table").Rows.Count = 0 Then
                DGV.Columns.Add("parnam", "")
                DGV.Columns("parnam").Visible = True : DGV.Columns("parnam").Width = DGV.Width
                DGV.Columns("parnam").DisplayIndex = 0
                DGV.Columns("parnam").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DGV.Rows.Add() : DGV.Rows(0).Cells("parnam").Value = "Press F2 to Create Salt"
            Else
                ' Tables(0) is the table just filled; all bound columns are hidden first so only
                ' those re-shown below appear.
                DGV.DataSource = GetDataSet.Tables(0)
                For i = 0 To DGV.ColumnCount - 1
                    DGV.Columns(i).Visible = False
                Next
                ' The unbound checkbox column "check" exists only in multiselect mode; selectSalt
                ' and the + - space * / keys in DGV_KeyPress read and write it.
                If meLoadAs = "multiselect" Then
                    Dim col1 As New DataGridViewCheckBoxColumn
                    col1.Name = "check"
                    DGV.Columns.Add(col1)
                    DGV.Columns("check").Visible = True
                    DGV.Columns("check").DisplayIndex = 0
                    DGV.Columns("check").Width = 50
                    'just allow fullname to display at first column
                    DGV.Columns("parnam").Visible = True
                    DGV.Columns("parnam").DisplayIndex = 1
                    ' The name column gives up 50 pixels to the checkbox, keeping the visible
                    ' total at lblSalt.Width.
                    DGV.Columns("parnam").Width = lblSalt.Width - 50
                Else
                    'just allow fullname to display at first column
                    DGV.Columns("parnam").Visible = True
                    DGV.Columns("parnam").DisplayIndex = 0
                    DGV.Columns("parnam").Width = lblSalt.Width
                End If
                ' misc5, misc6 and misc7 hold the Narco, Schedule H and Schedule H1 flags, as the
                ' Enter handler copies them into txtNarcoMain, txtSchHMain and txtSchH1Main; each
                ' column takes the Narco header width.
                If meLoadAs = "multiediting" Then
                    DGV.Columns("misc5").Visible = True
                    DGV.Columns("misc5").DisplayIndex = 2
                    DGV.Columns("misc5").Width = lblNarcoTop.Width
                    DGV.Columns("misc6").Visible = True
                    DGV.Columns("misc6").DisplayIndex = 3
                    DGV.Columns("misc6").Width = lblNarcoTop.Width
                    DGV.Columns("misc7").Visible = True
                    DGV.Columns("misc7").DisplayIndex = 4
                    DGV.Columns("misc7").Width = lblNarcoTop.Width
                End If
            End If
            '.........section(4)
            'at last
            DGV.Refresh() : DGV.Focus()
        Catch ex As Exception
            ErrorInfoForm.lblLineNo.Text = "2"
            ErrorInfoForm.lblOnPage.Text = "Load_Salt"
            ErrorInfoForm.lblDetail.Text = "Design Salt list"
            ErrorInfoForm.ShowDialog() : Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' AlignMe must come first: Load_Salt formats the grid with myColor and sizes columns from the
    ''' label widths AlignMe sets.
    ''' </summary>
    Private Sub SaltListForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AlignMe()
        Load_Salt()
    End Sub

    ''' <summary>
    ''' Central key dispatcher for the grid. Arrow and page keys are left to the grid; Enter acts by
    ''' mode, Escape leaves or asks to save by mode, F2 opens an empty entry panel, F3 opens it
    ''' filled from the current row, and Delete removes the row after a usage check. F2, F3 and
    ''' Delete first read the CatgAdd, CatgEdit or CatgDelete right, and "N" or "H" shows StopForm
    ''' instead of acting.
    ''' </summary>
    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        Dim KeyAscii As Short = CShort(EventArgs.KeyCode)
        ' r is set before the key is handled, so DGV_KeyPress sees the row that was current when
        ' the key went down.
        r = DGV.CurrentRow.Index
        ' The hint-only grid has no "code" column, so the lookup is guarded and gives an empty
        ' string there.
        Dim mySalt As String = If(DGV.Columns.Contains("code"), DGV.Item("code", DGV.CurrentRow.Index).Value & String.Empty, String.Empty)
        ' Up, Down, PageUp and PageDown pass through untouched so the grid moves the selection
        ' itself.
        If (KeyAscii <> System.Windows.Forms.Keys.Up AndAlso KeyAscii <> System.Windows.Forms.Keys.Down AndAlso KeyAscii <> System.Windows.Forms.Keys.PageDown AndAlso KeyAscii <> System.Windows.Forms.Keys.PageUp) Then
            '.........section(1)
            If KeyAscii = Keys.Enter And DGV.Item("parnam", DGV.CurrentRow.Index).Value <> "Press F2 to Create Salt" Then
                '.......before enter check, if any records in grid, so that user can enter....
                If DGV.Rows.Count = 0 Then
                    ' Reached only when Enter is pressed off the hint row; the count check stops
                    ' Enter on a grid with no rows.
                    MsgBox("Please select any record then press enter", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                ' Locks the grid and opens the three Main boxes with the current row's flags; the
                ' edit is committed by Enter in the box at TabIndex 2, handled in
                ' txtNarcoMain_KeyDown.
                If meLoadAs = "multiediting" Then
                    '.........section(2)
                    'this is main form of salt Edit
                    DGV.Enabled = False
                    txtNarcoMain.Text = DGV.Item("misc5", DGV.CurrentRow.Index).Value & String.Empty
                    txtSchHMain.Text = DGV.Item("misc6", DGV.CurrentRow.Index).Value & String.Empty
                    txtSchH1Main.Text = DGV.Item("misc7", DGV.CurrentRow.Index).Value & String.Empty
                    VisibleText(True)
                    txtNarcoMain.Focus()
                    EventArgs.Handled = True
                ElseIf meLoadAs = "multiselect" Then
                    '.........section(3)
                    'prn
                    selectSalt()
                ElseIf meLoadAs = "addedititem" Then
                    '.........section(4)
                    mySaltCode = DGV("code", DGV.CurrentRow.Index).Value
                    mySaltName = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                    'prn
                    itemeditform.Enabled = True
                    itemeditform.mySaltCode = mySaltCode
                    itemeditform.txtSalt.Text = Trim(mySaltName)
                    itemeditform.txtNarco.Text = DGV.Item("misc5", DGV.CurrentRow.Index).Value & String.Empty
                    itemeditform.txtSchdH.Text = DGV.Item("misc6", DGV.CurrentRow.Index).Value & String.Empty
                    itemeditform.txtSchh1.Text = DGV.Item("misc7", DGV.CurrentRow.Index).Value & String.Empty
                    ' Focus goes to the first of sales tax, item type and VAT/GST that is visible,
                    ' falling back to the GST type field.
                    If itemeditform.txtSalTax.Visible = True Then
                        itemeditform.txtSalTax.Focus()
                    ElseIf itemeditform.txtItemType.Visible = True Then
                        itemeditform.txtItemType.Focus()
                    ElseIf itemeditform.TxtVatGST.Visible = True Then
                        itemeditform.TxtVatGST.Focus()
                    Else
                        itemeditform.txtGstType.Focus()
                    End If
                    EventArgs.Handled = False
                    Me.Close() : ShadowForm2.Close()
                End If
            ElseIf KeyAscii = Keys.Escape Then
                '.........section(5)
                If meLoadAs = "multiediting" Then
                    ' Unsaved in-grid edits raise the save panel instead of closing; the Yes
                    ' button writes them through Update_Changes, the No button only hides the
                    ' panel.
                    If SomeChange = True Then
                        DGV.Enabled = False : Shadow("save") : btnSaveYes.Focus() : Exit Sub
                    End If
                    ' Without pending edits the form closes and control returns to mainform's
                    ' first button.
                    Me.Close() : ShadowForm2.Close()
                    'imp
                    loadframe()
                    'imp
                    mainform.Enabled = True : mainform.Activate() : mainform.Buttons.Button0.Focus()
                ElseIf meLoadAs = "addedititem" Then
                    ' Escape from item editing clears the salt name there and sets its salt code
                    ' to "1" before closing.
                    itemeditform.Enabled = True : itemeditform.mySaltCode = "1"
                    itemeditform.txtSalt.Text = "" : itemeditform.txtSalt.Focus()
                    Me.Close() : ShadowForm2.Close()
                ElseIf meLoadAs = "multiselect" Then
                    'from item form
                    If meLoadFrom = "itemform" Then
                        'itemlistform
                        newItemListForm(ifIndex).mySaltCodeList = ""
                        newItemListForm(ifIndex).Enabled = True
                        newItemListForm(ifIndex).ItemList_grid()
                        newItemListForm(ifIndex).DGV.Focus() : Me.Close() : ShadowForm2.Close()
                    End If
                End If
            ElseIf KeyAscii = System.Windows.Forms.Keys.F2 Then
                'directly create new salt.
                '.........section(1)
                'create
                If UserPower.MasterMenu.CatgAdd = "N" Or UserPower.MasterMenu.CatgAdd = "H" Then
                    Me.Enabled = False : WaitShadow.Close() : WaitShadow.Show()
                    StopForm.meLoadFrom = Me : StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm) : Exit Sub
                End If
                ' Remembered so the save in txtDurgName_KeyPress inserts rather than updates.
                lastKeyCode = KeyAscii
                '.........section(2)
                'create new salt
                DGV.Enabled = False
                Shadow("create")
                ' A new salt starts with empty text fields and all three flags set to "No".
                txtDrugName.Text = "" : txtDosage.Text = "" : txtPrecaution.Text = "" : txtSideEffect.Text = ""
                txtInteraction.Text = "" : txtNarco.Text = "No" : txtSchh.Text = "No" : txtSchh1.Text = "No" : txtNotes.Text = ""
                '.........section(3)
                'prn
                txtDrugName.Focus()
            ElseIf KeyAscii = System.Windows.Forms.Keys.F3 And DGV.Item("parnam", DGV.CurrentRow.Index).Value <> "Press F2 to Create Salt" Then
                'modify existing salt
                '.........section(1)
                'modify
                If UserPower.MasterMenu.CatgEdit = "N" Or UserPower.MasterMenu.CatgEdit = "H" Then
                    Me.Enabled = False : WaitShadow.Close() : WaitShadow.Show()
                    StopForm.meLoadFrom = Me : StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm) : Exit Sub
                End If
                ' Remembered so the save in txtDurgName_KeyPress updates the row keyed by
                ' mySaltCode.
                lastKeyCode = System.Windows.Forms.Keys.F3
                '.........section(2)
                'prn
                mySaltCode = DGV("code", DGV.CurrentRow.Index).Value
                mySaltName = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                DGV.Enabled = False
                Shadow("create")
                ' misc1 to misc8 fill dosage, precaution, side effect, interaction, the three
                ' flags and notes, the same order SaltAdd and SaltUpdate write back.
                txtDrugName.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                txtDosage.Text = DGV.Item("misc1", DGV.CurrentRow.Index).Value & String.Empty
                txtPrecaution.Text = DGV.Item("misc2", DGV.CurrentRow.Index).Value & String.Empty
                txtSideEffect.Text = DGV.Item("misc3", DGV.CurrentRow.Index).Value & String.Empty
                txtInteraction.Text = DGV.Item("misc4", DGV.CurrentRow.Index).Value & String.Empty
                txtNarco.Text = DGV.Item("misc5", DGV.CurrentRow.Index).Value & String.Empty
                txtSchh.Text = DGV.Item("misc6", DGV.CurrentRow.Index).Value & String.Empty
                txtSchh1.Text = DGV.Item("misc7", DGV.CurrentRow.Index).Value & String.Empty
                txtNotes.Text = DGV.Item("misc8", DGV.CurrentRow.Index).Value & String.Empty
                txtDrugName.Focus()
            ElseIf EventArgs.KeyCode = Keys.Delete And DGV.Item("parnam", DGV.CurrentRow.Index).Value <> "Press F2 to Create Salt" Then
                '.........section(1)
                'prn
                'delete
                If UserPower.MasterMenu.CatgDelete = "N" Or UserPower.MasterMenu.CatgDelete = "H" Then
                    Me.Enabled = False : WaitShadow.Close() : WaitShadow.Show()
                    StopForm.meLoadFrom = Me : StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm) : Exit Sub
                End If
                ' Code and name are captured for SaltDelete, which deletes by mySaltCode.
                mySaltCode = DGV("code", DGV.CurrentRow.Index).Value : mySaltName = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                'prn
                If CheckOldRecord("items", "gcode3", mySaltCode, 1) = False Then
                    reply = MsgBox("Delete Categary", MsgBoxStyle.YesNo)
                    If reply = vbYes Then
                        ' SaltDelete reloads the grid, so the deleted row is gone before focus
                        ' returns.
                        SaltDelete()
                        DGV.Enabled = True : DGV.Focus()
                    Else
                        DGV.Enabled = True : DGV.Focus()
                    End If
                Else
                    MsgBox("Some items available under this categary!" & vbCrLf & " Can't delete this")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles typed characters: builds an upper-cased prefix in lblSearch, paints rows, and jumps
    ''' to the first row whose parnam starts with it. In multiselect mode + - space * / work the
    ''' check column instead. Last, the three Main boxes are moved to the row recorded in r and r is
    ''' updated.
    ''' </summary>
    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        ' Stays 0 until the first matching row is made current, so only that row is selected while
        ' every other match is still painted Navy.
        Dim mode As Object = 0
        Dim b As Object
        ' KeyChar codes are compared with character codes here. In multiselect, '+', '-', '*',
        ' '/' and space are kept out of the search and handled below.
        If Not ((KeyAscii = 43 And meLoadAs = "multiselect") Or (KeyAscii = 45 And meLoadAs = "multiselect") Or (KeyAscii = 42 And meLoadAs = "multiselect") Or (KeyAscii = 47 And meLoadAs = "multiselect") Or (KeyAscii = Keys.Space And meLoadAs = "multiselect")) Then
            ' Enter and Escape do not change the search text.
            If KeyAscii <> Keys.Enter And KeyAscii <> Keys.Escape Then
                'add
                If KeyAscii = Keys.Back Then
                    ' Backspace drops the last character of the search text; on empty text nothing
                    ' changes.
                    Dim hh4 As Short = CShort(Len(lblSearch.Text))
                    If hh4 > 0 Then lblSearch.Text = Strings.Left(lblSearch.Text, hh4 - 1)
                ElseIf KeyAscii <> Keys.Escape And KeyAscii <> Keys.Enter And KeyAscii <> Keys.Menu And KeyAscii <> 92 And KeyAscii <> 91 And KeyAscii <> Keys.End And KeyAscii <> Keys.Home Then
                    lblSearch.Text = UCase(lblSearch.Text & Chr(KeyAscii))
                End If
                'direct serch
                Dim i As Integer = 0
                'first change the color as default color
                For i = 0 To DGV.Rows.Count - 1 Step 1
                    b = Len(Trim(lblSearch.Text))
                    If Not ((Strings.Left(DGV.Item("parnam", i).Value & String.Empty, b) = Trim(lblSearch.Text)) And b > 0) Then
                        DGV.Rows.Item(i).DefaultCellStyle.ForeColor = Color.Blue
                    End If
                Next
                'then select the first match
                If KeyAscii <> Keys.Escape And KeyAscii <> Keys.Enter And KeyAscii <> Keys.Menu And KeyAscii <> 92 And KeyAscii <> 91 And KeyAscii <> Keys.End And KeyAscii <> Keys.Home Then
                    ' Second pass: the first match becomes current and every match turns Navy,
                    ' e.g. prefix "PA" selects the first name starting with PA and marks all
                    ' others that do.
                    b = Len(Trim(lblSearch.Text))
                    For i = 0 To DGV.Rows.Count - 1 Step 1
                        If (Strings.Left(DGV.Item("parnam", i).Value & String.Empty, b) = Trim(lblSearch.Text)) And ((mode = 0)) Then
                            DGV.Rows.Item(i).Selected = True
                            DGV.CurrentCell = DGV.Rows.Item(i).Cells("parnam")
                            ' Scrolls so the match shows about 7 rows below the top: a match at
                            ' row 20 makes row 13 the first displayed, while rows 0 to 7 scroll to
                            ' the top.
                            DGV.FirstDisplayedScrollingRowIndex = IIf(i > 7, i - 7, 0)
                            If b > 0 Then DGV.Rows(i).DefaultCellStyle.ForeColor = Color.Navy
                            mode = 1
                        End If
                        If (Strings.Left(DGV.Item("parnam", i).Value & String.Empty, b) = Trim(lblSearch.Text)) And b > 0 Then
                            DGV.Rows.Item(i).DefaultCellStyle.ForeColor = Color.Navy
                        End If
                    Next
                    ' When a non-empty prefix matches nothing, a message is shown and the last
                    ' character is removed, leaving the longest prefix that still matched.
                    If mode <> 1 And b > 0 Then
                        MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found") : Dim hh5 As Short = CShort(Len(lblSearch.Text)) : If hh5 > 0 Then lblSearch.Text = Strings.Left(lblSearch.Text, hh5 - 1)
                    End If
                End If
                'select last
                If KeyAscii = Keys.End Then
                    DGV.Rows.Item(DGV.Rows.Count - 1).Selected = True
                    DGV.CurrentCell = DGV.Rows.Item(DGV.Rows.Count - 1).Cells(1)
                End If
                'select first
                If KeyAscii = Keys.Home Then
                    DGV.Rows.Item(0).Selected = True
                    DGV.CurrentCell = DGV.Rows.Item(0).Cells(1)
                End If
            End If
        End If 'When KeyPress
        ' Multiselect keys: + ticks the current row and - unticks it, space toggles it, each then
        ' moving down one row unless on the last; * ticks and / unticks every row.
        If meLoadAs = "multiselect" Then
            If KeyAscii = 43 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows.Item(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyAscii = 45 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows.Item(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyAscii = Keys.Space Then
                If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then
                    DGV.Item("check", DGV.CurrentRow.Index).Value = False
                Else
                    DGV.Item("check", DGV.CurrentRow.Index).Value = True
                End If
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows.Item(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            ' * and / act on all rows at once and do not move the current cell.
            If KeyAscii = 42 Then
                Dim Y As Integer
                For Y = 0 To DGV.Rows.Count - 1 Step 1
                    DGV.Rows(Y).Cells("check").Value = True
                Next Y
            ElseIf KeyAscii = 47 Then
                Dim Y As Integer
                For Y = 0 To DGV.Rows.Count - 1 Step 1
                    DGV.Rows(Y).Cells("check").Value = False
                Next Y
            End If
        End If
        ' Moves the three Main boxes over the row saved in r: its offset from the first displayed
        ' row times 28 plus DGV.Top, e.g. r = 10 with row 7 at the top gives 3 * 28 = 84 pixels
        ' below the grid top. The boxes are moved in every case except when the grid is scrolled
        ' and the current row is below r.
        If DGV.Rows.Count > 0 Then
            If DGV.FirstDisplayedScrollingRowIndex > 0 Then
                If r >= DGV.CurrentRow.Index Then 'down
                    txtNarcoMain.Top = (r - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                    txtSchHMain.Top = (r - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                    txtSchH1Main.Top = (r - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                End If
            Else
                If r >= DGV.CurrentRow.Index Then 'down
                    txtNarcoMain.Top = (r - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                    txtSchHMain.Top = (r - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                    txtSchH1Main.Top = (r - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                Else 'up
                    If DGV.CurrentRow.Index >= 1 Then
                        txtNarcoMain.Top = (r - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                        txtSchHMain.Top = (r - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                        txtSchH1Main.Top = (r - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                    Else
                        txtNarcoMain.Top = (r - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                        txtSchHMain.Top = (r - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                        txtSchH1Main.Top = (r - DGV.FirstDisplayedScrollingRowIndex) * 28 + DGV.Top
                    End If
                End If
            End If
            ' r now follows the current row for the next key.
            r = DGV.CurrentRow.Index
        End If
    End Sub

    ''' <summary>
    ''' Fills the detail labels under the grid from the current row. Errors are swallowed, which
    ''' covers the hint-only grid that has no misc columns and moments when there is no current row.
    ''' </summary>
    Private Sub DGV_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.SelectionChanged
        Try
            lblMisc1.Text = (DGV.Item("misc1", DGV.CurrentRow.Index).Value) & String.Empty
            lblMisc2.Text = (DGV.Item("misc2", DGV.CurrentRow.Index).Value) & String.Empty
            lblMisc3.Text = (DGV.Item("misc3", DGV.CurrentRow.Index).Value) & String.Empty
            lblMisc4.Text = (DGV.Item("misc4", DGV.CurrentRow.Index).Value) & String.Empty
            ' Each Setting switch decides whether its flag label is recolored, red for "Yes" and
            ' blue otherwise.
            If Setting.Narco = "Y" Then
                lblMisc5.Text = (DGV.Item("misc5", DGV.CurrentRow.Index).Value) & String.Empty
                If lblMisc5.Text = "Yes" Then
                    lblMisc5.ForeColor = Color.Red
                Else
                    lblMisc5.ForeColor = Color.Blue
                End If
            End If
            If Setting.ScheduleH = "Y" Then
                lblMisc6.Text = (DGV.Item("misc6", DGV.CurrentRow.Index).Value) & String.Empty
                If lblMisc6.Text = "Yes" Then
                    lblMisc6.ForeColor = Color.Red
                Else
                    lblMisc6.ForeColor = Color.Blue
                End If
            End If
            If Setting.ScheduleH1 = "Y" Then
                lblMisc7.Text = (DGV.Item("misc7", DGV.CurrentRow.Index).Value) & String.Empty
                If lblMisc7.Text = "Yes" Then
                    lblMisc7.ForeColor = Color.Red
                Else
                    lblMisc7.ForeColor = Color.Blue
                End If
            End If

            ' The flag texts are set again here regardless of the Setting switches, so a
            ' switched-off flag still shows its value in the color it last had.
            lblMisc5.Text = (DGV.Item("misc5", DGV.CurrentRow.Index).Value) & String.Empty
            lblMisc6.Text = (DGV.Item("misc6", DGV.CurrentRow.Index).Value) & String.Empty
            lblMisc7.Text = (DGV.Item("misc7", DGV.CurrentRow.Index).Value) & String.Empty
            lblMisc8.Text = (DGV.Item("misc8", DGV.CurrentRow.Index).Value) & String.Empty
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' While the grid is not focused its selection takes the form background, so the selected row
    ''' looks like any other.
    ''' </summary>
    Private Sub DGV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
        DGV.DefaultCellStyle.SelectionForeColor = myColor.colorMybaseTextFore
    End Sub

    ''' <summary>
    ''' The selection highlight returns when the grid gets focus.
    ''' </summary>
    Private Sub DGV_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = myColor.colorMybaseSelectedBack
        DGV.DefaultCellStyle.SelectionForeColor = myColor.colorMybaseSelectedFore
    End Sub

    ''' <summary>
    ''' Selects the first row whose sname starts with the trimmed lblSearch text, scrolls it into
    ''' view as DGV_KeyPress does, refreshes the detail labels and clears the search text. Nothing
    ''' happens while the search text is empty. It matches on sname, where DGV_KeyPress matches on
    ''' parnam; SaltAdd and SaltUpdate write the same name into both.
    ''' </summary>
    Public Sub DirectSerch()
        'conflect (1) search and (2) itemform shortcut
        X = CShort(Len(Trim(lblSearch.Text)))
        If X > 0 Then
            Dim foundFlag As Short
            For i = 0 To DGV.Rows.Count - 1 Step 1
                ' foundFlag and Exit For both stop after the first match.
                If Strings.Left(DGV.Item("Sname", i).Value & String.Empty, X) = Trim(lblSearch.Text) And foundFlag = 0 Then
                    DGV.Rows.Item(i).Selected = True
                    DGV.CurrentCell = DGV.Rows.Item(i).Cells("parnam")
                    DGV.FirstDisplayedScrollingRowIndex = IIf(i > 7, i - 7, 0)
                    If X > 0 Then DGV.Rows(i).DefaultCellStyle.ForeColor = Color.Navy
                    foundFlag = 1
                    Exit For
                End If
            Next
            ' The labels are refreshed by a direct call so they show the newly selected row.
            DGV_SelectionChanged(DGV, New System.EventArgs)
            lblSearch.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Inserts a new SALT row from the entry panel, with the name in both sname and parnam, syncs
    ''' "N", then reloads the grid. The new code is the highest numeric code plus one, or "2" when
    ''' there are none; a slipno counter above 200 overrides it with the counter plus one.
    ''' </summary>
    Public Sub SaltAdd()
        anychangeindata = "Yes"
        Dim c As String = "2"
        Dim jconn As OleDbConnection = New OleDbConnection
        Dim JSql As String = String.Empty
        jconn.ConnectionString = connectionString
        jconn.Open()

        ' Codes are ordered as numbers so 12 sorts above 9: CAST when DataFrom is "server", Val
        ' otherwise. Codes 5, 9 and 12 give 12, so c becomes 13.
        If DataFrom = "server" Then
            JSql = "SELECT TOP 1 code FROM supportall WHERE sgcode='SALT' ORDER BY cast(code as int) DESC"
        Else
            JSql = "SELECT TOP 1 code FROM supportall WHERE sgcode='SALT' ORDER BY val(code) DESC"
        End If
        Dim JAdapter As OleDbDataAdapter = New OleDbDataAdapter(JSql, jconn)
        Dim JDataset As New DataSet()
        '============
        JAdapter.Fill(JDataset, "supt_Table")
        If JDataset.Tables(0).Rows.Count > 0 Then
            c = JDataset.Tables("supt_Table").Rows(0).Item("code").ToString
            ' c stays a String; Val(c) + 1 is converted back, so "12" becomes "13".
            c = Val(c) + 1
        End If
        ' Any failure reading or resetting the slipno counter is ignored and c keeps the value
        ' from the max-code query.
        Try
            '================
            JSql = "select salt from slipno where srno=1 and salt<>'0' "
            Dim JAdapter1 As OleDbDataAdapter = New OleDbDataAdapter(JSql, jconn)
            JDataset = New DataSet()
            JAdapter1.Fill(JDataset, "slipno")
            If JDataset.Tables("slipno").Rows.Count > 0 Then
                ' Counter 250 gives code "251"; counter 150 leaves c unchanged. In both branches
                ' the counter is reset to "0", so it is used at most once.
                If Val(JDataset.Tables("slipno").Rows(0).Item("salt") & String.Empty) > 200 Then
                    c = Val(JDataset.Tables("slipno").Rows(0).Item("salt") & String.Empty) + 1
                    Dim jcmd As New OleDbCommand
                    jcmd.Connection = jconn
                    jcmd.CommandText = "update slipno set salt=? where srno=1 "
                    jcmd.Parameters.AddWithValue("@a", "0") : jcmd.ExecuteNonQuery()
                Else
                    Dim jcmd As New OleDbCommand
                    jcmd.Connection = jconn
                    jcmd.CommandText = "update slipno set salt=? where srno=1 "
                    jcmd.Parameters.AddWithValue("@a", "0") : jcmd.ExecuteNonQuery()
                End If
            End If
        Catch ex As Exception
        End Try
        ' The same open connection is reused for the insert and closed afterwards.
        Dim accmd As New OleDb.OleDbCommand
        accmd.Connection = jconn
        ' OleDb binds ? placeholders by position, not by the "@" names, so the AddWithValue calls
        ' must follow the column order exactly.
        accmd.CommandText = "Insert Into Supportall(code,sname,parnam,sgcode,misc1,misc2,misc3,misc4,misc5,misc6,misc7,misc8,syncs) values(?,?,?,?,?,?,?,?,?,?,?,?,?)"
        accmd.Parameters.AddWithValue("@a", c) : accmd.Parameters.AddWithValue("@b", txtDrugName.Text) : accmd.Parameters.AddWithValue("@c", txtDrugName.Text) : accmd.Parameters.AddWithValue("@d", "SALT") : accmd.Parameters.AddWithValue("@e", txtDosage.Text)
        accmd.Parameters.AddWithValue("@f", txtPrecaution.Text)
        accmd.Parameters.AddWithValue("@g", txtSideEffect.Text)
        accmd.Parameters.AddWithValue("@h", txtInteraction.Text)
        accmd.Parameters.AddWithValue("@i", txtNarco.Text)
        accmd.Parameters.AddWithValue("@j", txtSchh.Text)
        accmd.Parameters.AddWithValue("@k", txtSchh1.Text)
        accmd.Parameters.AddWithValue("@l", txtNotes.Text)
        accmd.Parameters.AddWithValue("@syncs", "N")
        accmd.ExecuteNonQuery()
        jconn.Close()
        ' The dialog is hidden and only the name field cleared; F2 clears the rest before the next
        ' entry.
        panelShadow.Visible = False : panelCreateCateg.Visible = False
        txtDrugName.Text = ""
        Load_Salt()
    End Sub

    ''' <summary>
    ''' Overwrites the SALT row whose code equals mySaltCode with the entry panel values and syncs
    ''' "N", clears every entry field and reloads the grid. mySaltCode must have been captured by F3
    ''' beforehand.
    ''' </summary>
    Public Sub SaltUpdate()
        anychangeindata = "Yes"
        Dim jconn As OleDbConnection = New OleDbConnection
        jconn.ConnectionString = connectionString
        jconn.Open()
        Dim accmd As New OleDb.OleDbCommand
        accmd.Connection = jconn
        ' Eleven values followed by the code: twelve positional placeholders.
        accmd.CommandText = "update Supportall set sname=?,parnam=?,misc1=?,misc2=?,misc3=?,misc4=?,misc5=?,misc6=?,misc7=?,misc8=?,syncs=? where sgcode='SALT' and code=? "
        accmd.Parameters.AddWithValue("@a", txtDrugName.Text) : accmd.Parameters.AddWithValue("@b", txtDrugName.Text)
        accmd.Parameters.AddWithValue("@e", txtDosage.Text)
        accmd.Parameters.AddWithValue("@f", txtPrecaution.Text)
        accmd.Parameters.AddWithValue("@g", txtSideEffect.Text)
        accmd.Parameters.AddWithValue("@h", txtInteraction.Text)
        accmd.Parameters.AddWithValue("@i", txtNarco.Text)
        accmd.Parameters.AddWithValue("@j", txtSchh.Text)
        accmd.Parameters.AddWithValue("@k", txtSchh1.Text)
        accmd.Parameters.AddWithValue("@l", txtNotes.Text)
        accmd.Parameters.AddWithValue("@syncs", "N")
        ' The code is added last because its ? is the last placeholder, in the WHERE clause.
        accmd.Parameters.AddWithValue("@code", mySaltCode & "")
        accmd.ExecuteNonQuery()
        jconn.Close()
        panelShadow.Visible = False : panelCreateCateg.Visible = False
        txtDrugName.Text = "" : txtDosage.Text = "" : txtPrecaution.Text = "" : txtSideEffect.Text = ""
        txtInteraction.Text = "" : txtNarco.Text = "" : txtSchh.Text = "" : txtSchh1.Text = "" : txtNotes.Text = ""
        Load_Salt()
    End Sub

    ''' <summary>
    ''' Deletes the SALT row keyed by mySaltCode and reloads the grid; the usage check and
    ''' confirmation are done in DGV_KeyDown before this is called.
    ''' </summary>
    Public Sub SaltDelete()
        anychangeindata = "Yes"
        Dim jconn As OleDbConnection = New OleDbConnection
        jconn.ConnectionString = connectionString : jconn.Open()
        Dim JSql As String = "delete from Supportall where sgcode='SALT' and code=? "
        Dim jadaptorMYco As OleDbCommand
        jadaptorMYco = New OleDbCommand(JSql, jconn)
        jadaptorMYco.Parameters.AddWithValue("@code", mySaltCode & "")
        jadaptorMYco.ExecuteNonQuery()
        jconn.Close()
        Load_Salt()
    End Sub
    ''' <summary>
    ''' Shows the create or save panel above a same-sized shadow panel offset 15 pixels right and
    ''' down; any other tp value does nothing.
    ''' </summary>
    Private Sub Shadow(ByVal tp As String)
        If tp = "create" Then
            panelShadow.Width = panelCreateCateg.Width
            panelShadow.Height = panelCreateCateg.Height
            panelShadow.Left = panelCreateCateg.Left + 15
            panelShadow.Top = panelCreateCateg.Top + 15
            panelShadow.Visible = True : panelCreateCateg.Visible = True : panelCreateCateg.BringToFront()
        ElseIf tp = "save" Then
            panelShadow.Width = panelSave.Width
            panelShadow.Height = panelSave.Height
            panelShadow.Left = panelSave.Left + 15
            panelShadow.Top = panelSave.Top + 15
            panelShadow.Visible = True : panelSave.Visible = True : panelSave.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Builds a comma-separated list of quoted codes of ticked rows, so codes 3 and 7 give '3','7'.
    ''' With nothing ticked the current row's code alone is used.
    ''' </summary>
    Private Sub selectSalt()
        Dim selectedSalt As String = String.Empty
        Dim i As Integer
        For i = 0 To DGV.Rows.Count - 1 Step 1
            If DGV.Item("check", i).Value = True Then
                selectedSalt = selectedSalt & "'" & DGV.Item("code", i).Value & "',"
            End If
        Next
        If selectedSalt.Length > 0 Then
            ' Drops the trailing comma left by the loop.
            selectedSalt = Mid(selectedSalt, 1, Len(selectedSalt) - 1)
        Else
            selectedSalt = "'" & DGV.Item("code", DGV.CurrentRow.Index).Value & "'"
        End If
        ' The list is handed to the item list form at ifIndex, whose grid is reloaded, and this
        ' form closes; with any other meLoadFrom the form stays open.
        If meLoadFrom = "itemform" Then
            'itemlistform
            newItemListForm(ifIndex).Enabled = True
            newItemListForm(ifIndex).mySaltCodeList = selectedSalt
            newItemListForm(ifIndex).ItemList_grid()
            newItemListForm(ifIndex).DGV.Enabled = True
            newItemListForm(ifIndex).DGV.Focus()
            ShadowForm2.Close() : Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Shows or hides the three Main boxes together.
    ''' </summary>
    Private Sub VisibleText(ByVal tf As Boolean)
        txtNarcoMain.Visible = tf
        txtSchHMain.Visible = tf
        txtSchH1Main.Visible = tf
    End Sub
    ''' <summary>
    ''' Entry fields turn white on blue while focused and back to blue on light cyan when left.
    ''' </summary>
    Private Sub txtDrugName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInteraction.Enter, txtSideEffect.Enter, txtPrecaution.Enter, txtNotes.Enter, txtSchh1.Enter, txtSchh.Enter, txtNarco.Enter, txtDrugName.Enter, txtDosage.Enter
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub
    Private Sub txtDrugName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInteraction.Leave, txtSideEffect.Leave, txtPrecaution.Leave, txtNotes.Leave, txtSchh1.Leave, txtSchh.Leave, txtNarco.Leave, txtDrugName.Leave, txtDosage.Leave
        sender.BackColor = Color.LightCyan : sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Escape closes the entry panel without saving and clears lastKeyCode.
    ''' </summary>
    Private Sub txtDrugName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInteraction.KeyDown, txtSideEffect.KeyDown, txtPrecaution.KeyDown, txtNotes.KeyDown, txtSchh1.KeyDown, txtSchh.KeyDown, txtNarco.KeyDown, txtDrugName.KeyDown, txtDosage.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelShadow.Visible = False : panelCreateCateg.Visible = False : DGV.Enabled = True
            DGV.Focus() : lastKeyCode = 0 : Exit Sub
        End If
        ' Enter moves to the next field below TabIndex 8, where txtDurgName_KeyPress takes it as
        ' the save key instead; Up moves back except from TabIndex 0.
        If e.KeyCode = Keys.Enter And sender.TabIndex < 8 Then
            System.Windows.Forms.SendKeys.Send("{Tab}")
            Exit Sub
        ElseIf e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            System.Windows.Forms.SendKeys.Send("+{Tab}")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' txtNarco, txtSchh and txtSchh1 also appear in the flag handlers below, so each of their keys
    ''' reaches both this handler and ChangeTextForAll.
    ''' </summary>
    Private Sub txtDurgName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtInteraction.KeyPress, txtSideEffect.KeyPress, txtPrecaution.KeyPress, txtNotes.KeyPress, txtSchh1.KeyPress, txtSchh.KeyPress, txtNarco.KeyPress, txtDrugName.KeyPress, txtDosage.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' Saving is triggered by a KeyChar of 19 in any field, or by Enter in the last field
        ' (TabIndex 8, txtNotes). lastKeyCode picks insert (F2) or update (F3, or meLoadAs
        ' "catEdit"). With any other value nothing is saved. lastKeyCode is reset to 0 unless the
        ' save is declined.
        If KeyAscii = 19 Or (eventSender.TabIndex = 8 And KeyAscii = System.Windows.Forms.Keys.Enter) Then
            '.........section(12)
            reply = MsgBox("Save Salt", MsgBoxStyle.YesNo)
            ' Only a Yes saves; the branch is chosen from lastKeyCode set when the panel was
            ' opened.
            If reply = vbYes Then
                If lastKeyCode = System.Windows.Forms.Keys.F2 Then
                    '========create
                    'prn
                    SaltAdd()
                    ' AlignMe runs after an insert, rebuilding myColor and the layout, which also
                    ' hides the save and create panels.
                    AlignMe() : DGV.Enabled = True : DGV.Focus()
                ElseIf lastKeyCode = System.Windows.Forms.Keys.F3 Or meLoadAs = "catEdit" Then
                    '========update
                    'prn
                    SaltUpdate()
                    DGV.Enabled = True : DGV.Focus()
                End If
            Else
                ' Declining keeps lastKeyCode, so a later save from this panel still knows whether
                ' to insert or update.
                txtDrugName.Focus() : Exit Sub
            End If
            ' Reached after a confirmed save; with lastKeyCode at 0 a further save key does
            ' nothing unless meLoadAs is "catEdit".
            lastKeyCode = 0 : Exit Sub
            '.........section(13)
        End If
    End Sub

    ''' <summary>
    ''' Each flag field hands its key to ChangeTextForAll with the choices "Yes,No", the same text
    ''' SelectionChanged tests for "Yes".
    ''' </summary>
    Private Sub txtNarco_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNarco.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ChangeTextForAll(Me, KeyAscii, txtNarco, "Yes,No")
    End Sub

    Private Sub txtSchh_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSchh.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ChangeTextForAll(Me, KeyAscii, txtSchh, "Yes,No")
    End Sub

    Private Sub txtSchh1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSchh1.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ChangeTextForAll(Me, KeyAscii, txtSchh1, "Yes,No")
    End Sub

    ''' <summary>
    ''' The Main boxes show white on black while focused and return to the form color when left.
    ''' </summary>
    Private Sub txtSchH1Main_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSchH1Main.Enter, txtSchHMain.Enter, txtNarcoMain.Enter
        sender.BackColor = Color.Black : sender.ForeColor = Color.White
    End Sub
    Private Sub txtSchH1Main_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSchH1Main.Leave, txtSchHMain.Leave, txtNarcoMain.Leave
        sender.BackColor = myColor.colorMybaseBack : sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Runs for all three Main boxes, told apart by TabIndex 0 to 2. Every key first goes to
    ''' ChangeTextForAll; Enter moves on until TabIndex 2, where the three values are written into
    ''' the current row. Up moves back and Escape acts like the No button, hiding the boxes without
    ''' writing.
    ''' </summary>
    Private Sub txtNarcoMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSchH1Main.KeyDown, txtSchHMain.KeyDown, txtNarcoMain.KeyDown
        ChangeTextForAll(Me, e.KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter And sender.TabIndex < 2 Then
            System.Windows.Forms.SendKeys.Send("{Tab}")
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter And sender.TabIndex = 2 Then
            DGV("misc5", DGV.CurrentRow.Index).Value = txtNarcoMain.Text
            DGV("misc6", DGV.CurrentRow.Index).Value = txtSchHMain.Text
            DGV("misc7", DGV.CurrentRow.Index).Value = txtSchH1Main.Text
            ' updt "Y" marks the row for Update_Changes; rows left at "N" are not written back.
            DGV("updt", DGV.CurrentRow.Index).Value = "Y"
            VisibleText(False)
            DGV.Enabled = True
            ' After the commit the selection moves down one row if there is one, and the labels
            ' are refreshed by a direct call.
            If DGV.Rows.Count > DGV.CurrentRow.Index + 1 Then
                Dim myDGVCurrentRow As Integer = DGV.CurrentRow.Index
                DGV.Rows.Item(myDGVCurrentRow + 1).Selected = True
                DGV.CurrentCell = DGV.Rows.Item(myDGVCurrentRow + 1).Cells("parnam")
                DGV_SelectionChanged(DGV, New System.EventArgs)
            End If
            ' SomeChange makes the next Escape on the grid ask whether to save.
            DGV.Focus() : SomeChange = True
            Exit Sub
        ElseIf e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            System.Windows.Forms.SendKeys.Send("+{Tab}")
            Exit Sub
        ElseIf e.KeyCode = Keys.Escape Then
            btnSaveNo_Click(btnSaveNo, New System.EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Writes back every grid row whose updt is "Y": the three flags go to its SALT row in
    ''' supportall and to every items row whose gcode3 is that salt's code. A wait form is shown
    ''' meanwhile, and DataTable_Items(0, "") is called before it closes.
    ''' </summary>
    Private Sub Update_Changes()
        ' The save dialog is hidden and the form repainted so it disappears before the wait form
        ' appears.
        panelShadow.Visible = False : panelSave.Visible = False : Me.Refresh()
        WaitShadow.Close() : WaitShadow.Show() : pleasewaitform.lblMsg1.Text = "Updating Changes"
        WaitShadow.ShadoAlign(pleasewaitform) : pleasewaitform.Refresh()
        Dim JConnection As OleDbConnection = New OleDbConnection
        JConnection.ConnectionString = connectionString : JConnection.Open()
        ' One connection serves all updates; unchanged rows are skipped.
        For Each DRow As DataGridViewRow In DGV.Rows
            If DRow.Cells("updt").Value = "Y" Then
                Dim myCommand As New OleDbCommand
                myCommand.Connection = JConnection
                myCommand.CommandText = "update supportall set misc5=?,misc6=?,misc7=? where sgcode='SALT' and code=? "
                myCommand.Parameters.AddWithValue("@a", DRow.Cells("misc5").Value)
                myCommand.Parameters.AddWithValue("@b", DRow.Cells("misc6").Value)
                myCommand.Parameters.AddWithValue("@c", DRow.Cells("misc7").Value)
                myCommand.Parameters.AddWithValue("@d", DRow.Cells("code").Value)
                myCommand.ExecuteNonQuery()
                ' The same flags are copied to every item of this salt, keyed by gcode3 = salt
                ' code.
                Dim myCommand1 As New OleDbCommand
                myCommand1.Connection = JConnection
                myCommand1.CommandText = "update items set narco=?,schh=?,schh1=? where gcode3=? "
                myCommand1.Parameters.AddWithValue("@a", DRow.Cells("misc5").Value)
                myCommand1.Parameters.AddWithValue("@b", DRow.Cells("misc6").Value)
                myCommand1.Parameters.AddWithValue("@c", DRow.Cells("misc7").Value)
                myCommand1.Parameters.AddWithValue("@d", DRow.Cells("code").Value)
                myCommand1.ExecuteNonQuery()
            End If
        Next
        JConnection.Close() : JConnection = Nothing
        ' Called once after all writes, with the connection already closed.
        DataTable_Items(0, "")
        pleasewaitform.Close() : WaitShadow.Close()
    End Sub
    Private Sub btnSaveYes_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveYes.Enter, btnQuit.Enter, btnSaveNo.Enter
        sender.ForeColor = Color.White : sender.BackColor = Color.Blue
    End Sub
    Private Sub btnSaveYes_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveYes.Leave, btnQuit.Leave, btnSaveNo.Leave
        sender.ForeColor = Color.Blue : sender.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Escape on any save-panel button closes the panel and returns to the grid, keeping the grid
    ''' edits and SomeChange.
    ''' </summary>
    Private Sub btnSaveYes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnSaveYes.KeyDown, btnQuit.KeyDown, btnSaveNo.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSave.Visible = False : panelShadow.Visible = False
            DGV.Enabled = True : DGV.Focus() : Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Saves the marked rows, closes this form and its shadow, then returns to mainform.
    ''' </summary>
    Private Sub btnSaveYes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveYes.Click
        Update_Changes()
        Me.Close() : ShadowForm2.Close()
        loadframe()
        mainform.Enabled = True : mainform.Activate() : mainform.Buttons.Button0.Focus()
    End Sub
    ''' <summary>
    ''' Hides the boxes and the save panel; edits already in the grid and SomeChange remain, so the
    ''' next Escape asks again.
    ''' </summary>
    Private Sub btnSaveNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveNo.Click
        VisibleText(False)
        panelSave.Visible = False
        panelShadow.Visible = False : DGV.Enabled = True : DGV.Focus()
    End Sub

    ''' <summary>
    ''' Closes without Update_Changes, so grid edits not yet saved are not written.
    ''' </summary>
    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Me.Close() : ShadowForm2.Close()
        'imp
        loadframe()
        'imp
        mainform.Enabled = True : mainform.Activate() : mainform.Buttons.Button0.Focus()
    End Sub

    ''' <summary>
    ''' The close label grows and turns red while hovered and reverts when the mouse leaves.
    ''' </summary>
    Private Sub LblClose_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblClose.MouseHover
        LblClose.BackColor = Color.Red : LblClose.ForeColor = Color.White : LblClose.Font = New System.Drawing.Font("Arial", 18, FontStyle.Bold)
    End Sub

    Private Sub LblClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblClose.MouseLeave
        LblClose.BackColor = lblTitle.BackColor : LblClose.ForeColor = Color.Yellow : LblClose.Font = New System.Drawing.Font("Arial", 17, FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' Sends Escape to the focused control, so closing follows that control's Escape handling, e.g.
    ''' the mode rules in DGV_KeyDown when the grid has focus.
    ''' </summary>
    Private Sub LblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblClose.Click
        System.Windows.Forms.SendKeys.Send("{Esc}")
    End Sub

End Class
