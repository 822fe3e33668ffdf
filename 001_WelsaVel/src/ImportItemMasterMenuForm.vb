' Shows a small lettered menu of import actions inside the MDI main window and hands the chosen
' action to ImportFormatListForm. The caller sets meLoadAs before the form loads. During Load,
' align sizes the form and fills the grid with six item or ledger entries, or one transaction
' entry, each tagged with a letter in the sno column. DGV_KeyDown turns a letter key into a row
' selection plus Enter. On Enter it reads the selected row's letter, configures and shows the
' target form, and closes this form and ShadowForm; Escape instead closes the menu and re-enables
' the main form.
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing
Imports WelsaVel.setupmodule
Imports System.Drawing.Drawing2D
Imports CaldaTro

Public Class ImportItemMasterMenuForm
    Private bi As Short
    ''' <summary>
    ''' Picks which menu align builds. ITEM, BATCH or GROUP give the item menu, LEDGER, CREDITOR or
    ''' LEDGERWITHACGROUP give the ledger menu, and TRANSACTION gives a single row. It must be set
    ''' before the form is shown, because align reads it during Load; any other value leaves the
    ''' grid with no rows and the title unchanged.
    ''' </summary>
    Public meLoadAs As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' The form is parented to MainMdi right after its controls are built, so it opens as an
        ' MDI child; mainform is shown at construction, before Load runs.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub ImportItemMasterMenuForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '********* THIS IS MUST FOR ALL CHILD FORMS********************
        unloadframe()
        '***************************************************************
        align()

    End Sub
    ''' <summary>
    ''' Fixes the form at 400 by 350, places it 100 pixels from the left and centres it vertically
    ''' in mainheight2. For example, mainheight2 = 750 gives Top = (750 - 350) / 2 = 200. The
    ''' columns are cleared first so the menu is rebuilt from scratch.
    ''' </summary>
    Private Sub align()

        Me.Width = 400
        Me.Height = 350
        Me.Left = 100
        Me.Top = (mainheight2 - Me.Height) / 2


        ' The grid is 380 wide with 10 pixel margins, and the mnu column gets what the 60 pixel
        ' sno column leaves: 380 - 60 = 320.
        DGV.Width = Me.Width - 20
        DGV.Left = 10


        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 8)
        ' Alternate rows are 10 units darker per channel than the form background, so 240,240,240
        ' becomes 230,230,230.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        DGV.Columns.Clear()
        ' The sno column holds the shortcut letter, and DGV_KeyDown matches these exact letters,
        ' so labels and key handling must change together.
        DGV.Columns.Add("sno", "")
        DGV.Columns("sno").Width = 60
        DGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("sno").DisplayIndex = 0
        DGV.Columns.Add("mnu", "")
        DGV.Columns("mnu").Width = DGV.Width - 60
        DGV.Columns("mnu").DisplayIndex = 1
        DGV.Columns("mnu").DefaultCellStyle.ForeColor = Color.Black

        DGV.RowTemplate.Height = 35


        ' All three item values build the same six rows, and which of them opened the form does
        ' not change what the rows do.
        If meLoadAs = "ITEM" Or meLoadAs = "BATCH" Or meLoadAs = "GROUP" Then
            lblTitle.Text = "IMPORT ITEM MENU"
            DGV.Rows.Add(6)
            DGV.Rows(0).Cells("mnu").Value = "ITEM MASTER FORMAT"
            DGV.Rows(1).Cells("mnu").Value = "IMPORT ITEM MASTER"
            ' Rows C and D follow the configured batch heading, so a heading of Lot reads LOT
            ' MASTER FORMAT and IMPORT LOT MASTER.
            DGV.Rows(2).Cells("mnu").Value = UCase(Setting.BatchHeading) & " MASTER FORMAT"
            DGV.Rows(3).Cells("mnu").Value = "IMPORT " & UCase(Setting.BatchHeading) & " MASTER"
            DGV.Rows(4).Cells("mnu").Value = "GROUP MASTER FORMAT"
            DGV.Rows(5).Cells("mnu").Value = "IMPORT GROUP MASTER"

            DGV.Rows(0).Cells("sno").Value = "A"
            DGV.Rows(1).Cells("sno").Value = "B"
            DGV.Rows(2).Cells("sno").Value = "C"
            DGV.Rows(3).Cells("sno").Value = "D"
            DGV.Rows(4).Cells("sno").Value = "E"
            DGV.Rows(5).Cells("sno").Value = "F"

        ElseIf meLoadAs = "LEDGER" Or meLoadAs = "CREDITOR" Or meLoadAs = "LEDGERWITHACGROUP" Then
            ' Rows pair up as format then import for debtor, creditor and ledger with account
            ' group, matching the A/B, C/D and E/F branches in DGV_KeyDown.
            lblTitle.Text = "IMPORT LEDGER MENU"
            DGV.Rows.Add(6)
            DGV.Rows(0).Cells("mnu").Value = "DEBTOR MASTER FORMAT"
            DGV.Rows(1).Cells("mnu").Value = "DEBTOR LEDGER MASTER"
            DGV.Rows(2).Cells("mnu").Value = "CREDITOR MASTER FORMAT"
            DGV.Rows(3).Cells("mnu").Value = "CREDITOR LEDGER MASTER"

            DGV.Rows(4).Cells("mnu").Value = "LEDGER WITH ACGROUP CODE FORMAT"
            DGV.Rows(5).Cells("mnu").Value = "LEDGER WITH ACGROUP CODE MASTER"

            DGV.Rows(0).Cells("sno").Value = "A"
            DGV.Rows(1).Cells("sno").Value = "B"
            DGV.Rows(2).Cells("sno").Value = "C"
            DGV.Rows(3).Cells("sno").Value = "D"
            DGV.Rows(4).Cells("sno").Value = "E"
            DGV.Rows(5).Cells("sno").Value = "F"
        ElseIf meLoadAs = "TRANSACTION" Then
            lblTitle.Text = "IMPORT TRANSACTION MENU"
            ' Only one row exists here, so the Rows.Count guards in DGV_KeyDown ignore B through
            ' F.
            DGV.Rows.Add(1)
            DGV.Rows(0).Cells("mnu").Value = "TRANSACTION FORMAT"
            DGV.Rows(0).Cells("sno").Value = "A"

        End If
    End Sub
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        Dim KeyEsc As Integer
        Dim KeyEnter As Integer
        Dim ci As Integer
        KeyEsc = Keys.Escape
        KeyEnter = Keys.Enter
        ci = e.KeyCode
        ' A letter key is honoured only if its row exists. It moves the current cell onto that row
        ' and rewrites ci to Enter, so the dispatch below runs as if Enter were pressed there. For
        ' example, D on the six-row item menu selects row 3 and starts the BATCH import.
        If e.KeyCode = Keys.A AndAlso DGV.Rows.Count > 0 Then
            DGV.CurrentCell = DGV.Rows(0).Cells("mnu")
            ci = KeyEnter
        ElseIf e.KeyCode = Keys.B AndAlso DGV.Rows.Count > 1 Then
            DGV.CurrentCell = DGV.Rows(1).Cells("mnu")
            ci = KeyEnter
        ElseIf e.KeyCode = Keys.C AndAlso DGV.Rows.Count > 2 Then
            DGV.CurrentCell = DGV.Rows(2).Cells("mnu")
            ci = KeyEnter
        ElseIf e.KeyCode = Keys.D AndAlso DGV.Rows.Count > 3 Then
            DGV.CurrentCell = DGV.Rows(3).Cells("mnu")
            ci = KeyEnter
        ElseIf e.KeyCode = Keys.E AndAlso DGV.Rows.Count > 4 Then
            DGV.CurrentCell = DGV.Rows(4).Cells("mnu")
            ci = KeyEnter
        ElseIf e.KeyCode = Keys.F AndAlso DGV.Rows.Count > 5 Then
            DGV.CurrentCell = DGV.Rows(5).Cells("mnu")
            ci = KeyEnter
        End If

        ' Escape closes the menu and ShadowForm, then calls loadframe, re-enables mainform and
        ' focuses its first button; the handler keeps running after Me.Close.
        If ci = KeyEsc Then
            Me.Close()
            ShadowForm.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Buttons.Button0.Focus()

        End If

        ' Dispatch uses the sno letter of the current row, not its index, so the action follows
        ' the letter shown beside it.
        If ci = KeyEnter Then
            'fix bug 11 03 2017 changes
            If meLoadAs = "ITEM" Or meLoadAs = "BATCH" Or meLoadAs = "GROUP" Then 'DEfault
                If Trim(DGV.Item("sno", DGV.CurrentRow.Index).Value) = "A" Then
                    ' Every branch follows one order: set meLoadAs to this form's name,
                    ' myFormatFor to the record type and myWork to format or import. It then shows
                    ' ImportFormatListForm and focuses its grid before closing this menu and
                    ' ShadowForm.
                    ImportFormatListForm.meLoadAs = Me.Name
                    ImportFormatListForm.myFormatFor = "ITEM"
                    ImportFormatListForm.myWork = "format"
                    ImportFormatListForm.Show()
                    ImportFormatListForm.DGV.Focus()
                    Me.Close()
                    ShadowForm.Close()

                ElseIf Trim(DGV.Item("sno", DGV.CurrentRow.Index).Value) = "C" Then
                    ImportFormatListForm.meLoadAs = Me.Name
                    ImportFormatListForm.myFormatFor = "BATCH"
                    ImportFormatListForm.myWork = "format"
                    ImportFormatListForm.Show()
                    ImportFormatListForm.DGV.Focus()
                    Me.Close()
                    ShadowForm.Close()

                ElseIf Trim(DGV.Item("sno", DGV.CurrentRow.Index).Value) = "E" Then
                    ImportFormatListForm.meLoadAs = Me.Name
                    ImportFormatListForm.myFormatFor = "GROUP"
                    ImportFormatListForm.myWork = "format"
                    ImportFormatListForm.Show()
                    ImportFormatListForm.DGV.Focus()
                    Me.Close()
                    ShadowForm.Close()
                ElseIf Trim(DGV.Item("sno", DGV.CurrentRow.Index).Value) = "B" Then
                    ImportFormatListForm.meLoadAs = Me.Name
                    ImportFormatListForm.myFormatFor = "ITEM"
                    ImportFormatListForm.myWork = "import"
                    ImportFormatListForm.Show()
                    ImportFormatListForm.DGV.Focus()
                    Me.Close()
                    ShadowForm.Close()

                ElseIf Trim(DGV.Item("sno", DGV.CurrentRow.Index).Value) = "D" Then
                    ImportFormatListForm.meLoadAs = Me.Name
                    ImportFormatListForm.myFormatFor = "BATCH"
                    ImportFormatListForm.myWork = "import"
                    ImportFormatListForm.Show()
                    ImportFormatListForm.DGV.Focus()
                    Me.Close()
                    ShadowForm.Close()

                ElseIf Trim(DGV.Item("sno", DGV.CurrentRow.Index).Value) = "F" Then
                    ImportFormatListForm.meLoadAs = Me.Name
                    ImportFormatListForm.myFormatFor = "GROUP"
                    ImportFormatListForm.myWork = "import"
                    ImportFormatListForm.Show()
                    ImportFormatListForm.DGV.Focus()
                    Me.Close()
                    ShadowForm.Close()

                End If
            ElseIf meLoadAs = "LEDGER" Or meLoadAs = "CREDITOR" Or meLoadAs = "LEDGERWITHACGROUP" Then
                ' In ledger mode, A and B use LEDGER, C and D use CREDITOR, and E and F use
                ' LEDGERWITHACGROUP; the first of each pair sets myWork to format and the second
                ' to import.
                If Trim(DGV.Item("sno", DGV.CurrentRow.Index).Value) = "A" Then

                    ImportFormatListForm.meLoadAs = Me.Name
                    ImportFormatListForm.myFormatFor = "LEDGER"
                    ImportFormatListForm.myWork = "format"
                    ImportFormatListForm.Show()
                    ImportFormatListForm.DGV.Focus()
                    Me.Close()
                    ShadowForm.Close()
                ElseIf Trim(DGV.Item("sno", DGV.CurrentRow.Index).Value) = "B" Then

                    ImportFormatListForm.meLoadAs = Me.Name
                    ImportFormatListForm.myFormatFor = "LEDGER"
                    ImportFormatListForm.myWork = "import"
                    ImportFormatListForm.Show()
                    ImportFormatListForm.DGV.Focus()
                    Me.Close()
                    ShadowForm.Close()
                ElseIf Trim(DGV.Item("sno", DGV.CurrentRow.Index).Value) = "C" Then

                    ImportFormatListForm.meLoadAs = Me.Name
                    ImportFormatListForm.myFormatFor = "CREDITOR"
                    ImportFormatListForm.myWork = "format"
                    ImportFormatListForm.Show()
                    ImportFormatListForm.DGV.Focus()
                    Me.Close()
                    ShadowForm.Close()
                ElseIf Trim(DGV.Item("sno", DGV.CurrentRow.Index).Value) = "D" Then

                    ImportFormatListForm.meLoadAs = Me.Name
                    ImportFormatListForm.myFormatFor = "CREDITOR"
                    ImportFormatListForm.myWork = "import"
                    ImportFormatListForm.Show()
                    ImportFormatListForm.DGV.Focus()
                    Me.Close()
                    ShadowForm.Close()
                ElseIf Trim(DGV.Item("sno", DGV.CurrentRow.Index).Value) = "E" Then

                    ImportFormatListForm.meLoadAs = Me.Name
                    ImportFormatListForm.myFormatFor = "LEDGERWITHACGROUP"
                    ImportFormatListForm.myWork = "format"
                    ImportFormatListForm.Show()
                    ImportFormatListForm.DGV.Focus()
                    Me.Close()
                    ShadowForm.Close()
                ElseIf Trim(DGV.Item("sno", DGV.CurrentRow.Index).Value) = "F" Then

                    ImportFormatListForm.meLoadAs = Me.Name
                    ImportFormatListForm.myFormatFor = "LEDGERWITHACGROUP"
                    ImportFormatListForm.myWork = "import"
                    ImportFormatListForm.Show()
                    ImportFormatListForm.DGV.Focus()
                    Me.Close()
                    ShadowForm.Close()
                End If

            ElseIf meLoadAs = "TRANSACTION" Then
                ' The transaction menu offers only the format action.
                If Trim(DGV.Item("sno", DGV.CurrentRow.Index).Value) = "A" Then
                    ImportFormatListForm.meLoadAs = Me.Name
                    ImportFormatListForm.myFormatFor = "TRANSACTION"
                    ImportFormatListForm.myWork = "format"
                    ImportFormatListForm.Show()
                    ImportFormatListForm.DGV.Focus()
                    Me.Close()
                    ShadowForm.Close()
                End If
                'End 11 03 2017

            End If
            ' Marking the key handled stops the grid from also applying its own Enter navigation;
            ' this is reached for Enter and for letter keys rewritten to Enter.
            e.Handled = True
        End If
    End Sub

End Class
