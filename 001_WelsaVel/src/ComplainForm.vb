' Data-entry form for registering, editing and reassigning complaint records in an OleDb database,
' with a fixed blank customer information sheet that can be previewed or printed. meLoadAs is set
' from outside and picks both the title shown by AlignMe and the save path run by the Yes button.
' Load_CustomerInfo fills the boxes from myDr when an existing row is opened. Enter and Up move
' focus through the boxes. Typing in the name or assignee box, or Space in an empty complaint or
' remark box, disables this form and opens a lookup form over a shadow form. PageDown, or Enter in
' the remark box, opens the save confirmation once the complaint text is not blank, and the chosen
' save method reports back through saveOk.
Imports System.Data.OleDb
Partial Public Class ComplainForm

    ''' <summary>
    ''' meLoadAs picks the title in AlignMe and the save path in btnSaveYes_Click. myLedgerCode and
    ''' myMrCode are written to the codep and asignid columns, and myMrCode is also filled from the
    ''' loaded row's asignid.
    ''' </summary>
    Public meLoadAs, meLoadFrom, myLedgerCode, myMrCode As String
    ''' <summary>
    ''' Row that Load_CustomerInfo copies into the text boxes; it must carry every column read
    ''' there, from ledName through asignid.
    ''' </summary>
    Public myDr As DataRow
    ''' <summary>
    ''' myVoucher is stored as evoucher on the row Asign_Customer inserts and also selects the rows
    ''' it closes; mySno is the key Update_Customer matches in its where clause.
    ''' </summary>
    Public myVoucher, mySno As Double
    Dim cid As Double
    ''' <summary>
    ''' Set to "yes" by the insert paths so that a later Escape reloads the complaint list; it stays
    ''' empty when nothing was added.
    ''' </summary>
    Dim meAddNew As String = String.Empty
    ''' <summary>
    ''' Cleared at the start of each save method and set only after all of its commands have run, so
    ''' btnSaveYes_Click can tell success from a caught exception.
    ''' </summary>
    Dim saveOk As Boolean

    Public Sub New()
        InitializeComponent()
        ' Makes this form a child of the MDI container before it is displayed.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub ComplainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Layout and field reset run on every load; AlignMe is also reused after a successful new
        ' save to clear the entry boxes.
        AlignMe()
    End Sub
    ''' <summary>
    ''' Sizes the form to its stacked panels, centres it in the mainwidth by mainheight area, sets
    ''' the title from meLoadAs, centres and hides the three popups, and empties the main entry
    ''' boxes. Example: with mainwidth 1366 the 890-wide form gets Left = (1366 - 890) / 2 = 238.
    ''' </summary>
    Private Sub AlignMe()

        Me.Width = 890

        Me.Height = lblTitle.Height + panelMain.Height + panelAsign.Height - 1
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2

        panelMain.Left = 0
        panelMain.Top = lblTitle.Height
        panelMain.Width = Me.Width

        panelAsignTo.Left = 0
        ' Starting one pixel above panelMain's bottom edge makes the two panels overlap by one
        ' pixel.
        panelAsignTo.Top = panelMain.Top + panelMain.Height - 1
        panelAsignTo.Width = Me.Width

        ' Other meLoadAs values leave lblTitle unchanged.
        If meLoadAs = "new" Then
            lblTitle.Text = "REGISTER NEW COMPLAIN"
        ElseIf meLoadAs = "asign" Then
            lblTitle.Text = "ASIGN TO"
        ElseIf meLoadAs = "edit" Then
            lblTitle.Text = "EDIT COMPLAIN"
        End If


        ' The save, print and message popups are centred on the form and start hidden; Shadow
        ' makes one of them visible with its drop shadow when needed.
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


        ' Only these five boxes are cleared. Status, remark and assignee keep their text, so after
        ' a successful new save they carry over to the next entry.
        txtCname.Text = ""
        txtMobile.Text = ""
        txtPhone.Text = ""
        txtEmail.Text = ""
        txtQuery1.Text = ""

        ' Suggest mode shows matches from the autoCompleteDescCrm collection in a drop-down while
        ' the complaint is typed, without filling the box automatically.
        txtQuery1.AutoCompleteMode = AutoCompleteMode.Suggest
        txtQuery1.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtQuery1.AutoCompleteCustomSource = autoCompleteDescCrm

    End Sub

    ''' <summary>
    ''' Copies myDr into the text boxes. When the row has an assignee id, it also looks up that
    ''' ledger's name for txtMr. myDr must be set before this is called.
    ''' </summary>
    Public Sub Load_CustomerInfo()

        With myDr

            ' Concatenating String.Empty turns a DBNull column into an empty string, so null
            ' fields show as blank instead of raising a conversion error.
            txtCname.Text = .Item("ledName") & String.Empty
            txtMobile.Text = .Item("ledMobile") & String.Empty
            txtPhone.Text = .Item("mobile") & String.Empty
            txtEmail.Text = .Item("email") & String.Empty
            txtQuery1.Text = .Item("complain") & String.Empty
            txtStatus.Text = .Item("status") & String.Empty
            txtRemark.Text = .Item("remarkby") & String.Empty
            myMrCode = .Item("asignid") & String.Empty

            ' An empty asignid skips the query and leaves txtMr as it was.
            If myMrCode.Length > 0 Then

                Dim conn1 As New OleDbConnection
                conn1.ConnectionString = connectionString
                conn1.Open()

                Dim cmd As New OleDbCommand
                cmd = New OleDbCommand
                cmd.Connection = conn1
                ' OleDb binds the ? placeholders by position, so the parameter name "@id" is only
                ' a label; the same holds for every command in this form.
                cmd.CommandText = "select lname from ledgername where id=? "
                cmd.Parameters.AddWithValue("@id", myMrCode)

                Dim dt As New DataTable
                Dim da As New OleDbDataAdapter(cmd)
                da.Fill(dt)
                conn1.Close()

                ' When no ledger has that id, txtMr keeps its previous text.
                If dt.Rows.Count > 0 Then txtMr.Text = dt.Rows(0)("lname")

            End If


        End With

    End Sub

    ''' <summary>
    ''' Shared by all eight entry boxes: the focused box turns white on blue, and the Leave handler
    ''' restores blue on WhiteSmoke. sender is used late-bound, which needs Option Strict off.
    ''' </summary>
    Private Sub txtCname_Enter(sender As Object, e As EventArgs) Handles txtCname.Enter, txtMobile.Enter, txtPhone.Enter, txtEmail.Enter, txtQuery1.Enter, txtMr.Enter, txtStatus.Enter, txtRemark.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub txtCname_Leave(sender As Object, e As EventArgs) Handles txtCname.Leave, txtMobile.Leave, txtPhone.Leave, txtEmail.Leave, txtQuery1.Leave, txtMr.Leave, txtStatus.Leave, txtRemark.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.WhiteSmoke
    End Sub

    ''' <summary>
    ''' Keys common to all entry boxes, handled alongside each box's own KeyDown handler. Escape
    ''' closes this form and its shadow and returns to the complaint list, reloading it only when
    ''' meAddNew shows an insert happened. PageDown (Keys.Next) opens the save confirmation once the
    ''' complaint text is not blank.
    ''' </summary>
    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCname.KeyDown, txtMobile.KeyDown, txtPhone.KeyDown, txtEmail.KeyDown, txtQuery1.KeyDown, txtMr.KeyDown, txtStatus.KeyDown, txtRemark.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ShadowForm1.Close()

            ComplainListForm.Enabled = True
            If meAddNew = "yes" Then ComplainListForm.Load_Customers()
            ComplainListForm.DGV.Focus()
        End If

        If e.KeyCode = Keys.Next And txtQuery1.Text.Trim.Length > 0 Then
            ' Disabling both entry panels keeps focus and typing inside the confirmation popup
            ' until Yes or No restores them.
            panelMain.Enabled = False
            panelAsignTo.Enabled = False
            Call Shadow("save")
            btnSaveYes.Focus()
        End If


    End Sub

    ''' <summary>
    ''' Runs together with txt_KeyDown for the name box. Escape and PageDown are excluded from the
    ''' last branch, so they are left to txt_KeyDown and do not also open the ledger lookup. Any
    ''' other key opens the ledger list, including Enter when the name is blank.
    ''' </summary>
    Private Sub txtCNAME_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCname.KeyDown

        If e.KeyCode = Keys.Up Then
            ' Up on the first box keeps focus here and, because it has its own branch, does not
            ' open the lookup.
            txtCname.Focus()

        ElseIf e.KeyCode = Keys.Enter And txtCname.Text.Trim.Length > 0 Then
            txtMobile.Focus()

        ElseIf e.KeyCode <> Keys.Escape And e.KeyCode <> Keys.Next Then

            ' This form stays disabled while the ledger list is open; nothing in this handler
            ' enables it again.
            Me.Enabled = False
            Me.Focus()

            ' real is a shared variable that is passed, trimmed, to saveformload on the new ledger
            ' form.
            real = "C6"
            ' Each lookup takes a new slot in the shared newShadowForm and newLedgerForm arrays by
            ' incrementing IndexShadow and ledIndex.
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()

            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            ' The ledger form receives this form's Name as meLoadAs.
            newLedgerForm(ledIndex).meLoadAs = Me.Name
            newShadowForm(IndexShadow).ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))
            newLedgerForm(ledIndex).DGV.Focus()

            ' Letters and other keys seed the ledger search with the character for the key code
            ' and run DirectSerch at once; numeric-keypad digits and Space open the list with no
            ' search. Example: pressing A (key code 65) puts "A" in lblSearch.
            If Not (((e.KeyCode >= Keys.NumPad0) And (e.KeyCode <= Keys.NumPad9)) Or (e.KeyCode = Keys.Space)) Then
                newLedgerForm(ledIndex).lblSearch.Text = Chr(e.KeyCode)
                newLedgerForm(ledIndex).DirectSerch()
                ' The label is assigned again after DirectSerch returns, so it ends up holding the
                ' typed character.
                newLedgerForm(ledIndex).lblSearch.Text = Chr(e.KeyCode)
            End If

            e.Handled = True

        End If
    End Sub

    ''' <summary>
    ''' Enter and Up step focus down or up the entry order: name, mobile, phone, email, complaint,
    ''' status, assignee, remark. The following handlers repeat this pattern for their own boxes.
    ''' </summary>
    Private Sub txtMobile_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMobile.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtPhone.Focus()

        ElseIf e.KeyCode = Keys.Up Then
            txtCname.Focus()

        End If
    End Sub

    Private Sub txtPhone_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPhone.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtEmail.Focus()

        ElseIf e.KeyCode = Keys.Up Then
            txtMobile.Focus()

        End If
    End Sub

    Private Sub txtEmail_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEmail.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtQuery1.Focus()

        ElseIf e.KeyCode = Keys.Up Then
            txtPhone.Focus()

        End If
    End Sub

    Private Sub txtQuery_KeyDown(sender As Object, e As KeyEventArgs) Handles txtQuery1.KeyDown

        ' Space in an empty complaint box opens a selection list instead of typing a space. The
        ' list is configured with field complain, table complains, myGroupBy "yes" and txtQuery1
        ' as meFocusTo.
        If e.KeyCode = Keys.Space And txtQuery1.Text.Trim.Length = 0 Then
            Me.Enabled = False
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me

            newSelectionListForm(sltIndex).myFieldName = "complain"
            newSelectionListForm(sltIndex).myTableName = "complains"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = txtQuery1

            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT COMPLAIN"
            ' A new shadow slot is taken the same way as for the ledger lookup, and ShadoAlign
            ' positions the selection list with it.
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()

            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))

            newSelectionListForm(sltIndex).DGV.Focus()

            e.Handled = True

        ElseIf e.KeyCode = Keys.Enter Then
            ' Enter moves on to the status box; when the complaint is not empty, Space is typed
            ' normally.
            txtStatus.Focus()

        ElseIf e.KeyCode = Keys.Up Then
            txtEmail.Focus()

        End If
    End Sub

    Private Sub txtStatus_KeyDown(sender As Object, e As KeyEventArgs) Handles txtStatus.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtMr.Focus()

        ElseIf e.KeyCode = Keys.Up Then
            txtQuery1.Focus()

        End If
    End Sub

    Private Sub txtStatus_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtStatus.KeyPress
        ' Each typed character is passed to ChangeTextForAll together with this form, the status
        ' box and the values ACTIVE, PENDING and CLOSE. CLOSE is the exact text Asign_Customer
        ' checks before closing linked rows.
        Call ChangeTextForAll(Me, Asc(e.KeyChar), sender, "ACTIVE,PENDING,CLOSE")
    End Sub

    Private Sub txtMr_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMr.KeyDown

        ' Up and Enter navigate. Any other key except Escape opens SalesManForm, using the key's
        ' character as the first search text.
        If e.KeyCode = Keys.Up Then
            txtStatus.Focus()

        ElseIf e.KeyCode = Keys.Enter Then
            txtRemark.Focus()

        ElseIf e.KeyCode <> Keys.Escape Then
            Me.Enabled = False
            Me.Focus()
            ' The shared ShadowForm3 is closed and shown again before ShadoAlign positions
            ' SalesManForm with it.
            ShadowForm3.Close()
            ShadowForm3.Show()
            SalesManForm.meLoadAs = Me.Name
            ShadowForm3.ShadoAlign(SalesManForm)
            SalesManForm.lblSearch.Text = Chr(e.KeyCode)

            SalesManForm.DirectSerch()
            SalesManForm.DGV.Focus()
            e.Handled = True
        End If

    End Sub

    Private Sub txtRemark_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRemark.KeyDown
        ' Space in an empty remark box opens the same kind of selection list as the complaint box,
        ' over the remarkby column. Enter opens the save confirmation only when the complaint text
        ' is not blank, the same check PageDown uses.
        If e.KeyCode = Keys.Space And txtRemark.Text.Trim.Length = 0 Then
            Me.Enabled = False
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me

            newSelectionListForm(sltIndex).myFieldName = "remarkby"
            newSelectionListForm(sltIndex).myTableName = "complains"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = txtQuery1

            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT REMARK"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()

            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))

            newSelectionListForm(sltIndex).DGV.Focus()

            e.Handled = True

        ElseIf e.KeyCode = Keys.Enter And txtQuery1.Text.Trim.Length > 0 Then
            panelMain.Enabled = False
            panelAsignTo.Enabled = False
            Shadow("save")


        ElseIf e.KeyCode = Keys.Up Then
            txtMr.Focus()


        End If
    End Sub

    ''' <summary>
    ''' Inserts a new complaint row from the text boxes, stamped with the current date and time, and
    ''' records success in saveOk and meAddNew. Any exception is shown in a message box and leaves
    ''' saveOk False.
    ''' </summary>
    Private Sub Add_Customer()
        saveOk = False

        Try

            ' The public codes may never have been assigned, so empty strings are written instead
            ' of null.
            If myLedgerCode Is Nothing Then myLedgerCode = String.Empty
            If myMrCode Is Nothing Then myMrCode = String.Empty

            Dim conn As New OleDbConnection
            conn.ConnectionString = connectionString
            conn.Open()

            Dim cmd As New OleDbCommand
            cmd.Connection = conn
            ' The nine placeholders are filled in the order the parameters are added below;
            ' reordering the AddWithValue calls would shift values into the wrong columns.
            cmd.CommandText = "insert into COMPLAINS(codep,mobile,email,complain,status,asignid,remarkby,Edate,eTime) values(?,?,?,?,?,?,?,?,?) "

            cmd.Parameters.AddWithValue("@codep", myLedgerCode)

            cmd.Parameters.AddWithValue("@mobile", txtPhone.Text)
            cmd.Parameters.AddWithValue("@email", txtEmail.Text)
            cmd.Parameters.AddWithValue("@complain", txtQuery1.Text)

            cmd.Parameters.AddWithValue("@status", txtStatus.Text)
            cmd.Parameters.AddWithValue("@asignid", myMrCode)
            cmd.Parameters.AddWithValue("@remarkby", txtRemark.Text)

            ' Edate and eTime are written as formatted text taken from Now.
            cmd.Parameters.AddWithValue("@eDate", Format(Now, "dd-MMM-yyyy HH:mm:ss tt"))
            cmd.Parameters.AddWithValue("@eTime", Format(Now, "HH:mm:ss tt"))

            cmd.ExecuteNonQuery()
            conn.Close()

            ' anychangeindata is a shared flag, set after each successful write.
            anychangeindata = "yes"

            ' Lets Escape reload the complaint list, because the new path keeps this form open for
            ' the next entry.
            meAddNew = "yes"
            saveOk = True

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Rewrites the editable columns of the row whose sno equals mySno and leaves Edate, eTime and
    ''' evoucher as they were. Success shows only through saveOk, because exceptions are reported by
    ''' message box.
    ''' </summary>
    Private Sub Update_Customer()
        saveOk = False

        Try

            If myLedgerCode Is Nothing Then myLedgerCode = String.Empty
            If myMrCode Is Nothing Then myMrCode = String.Empty

            Dim conn As New OleDbConnection
            conn.ConnectionString = connectionString
            conn.Open()

            Dim cmd As New OleDbCommand
            cmd.Connection = conn
            ' Placeholders are positional, so @sno must stay the last parameter to match the where
            ' clause.
            cmd.CommandText = "update complains set codep=?,mobile=?,email=?,complain=?,status=?,asignid=?,remarkby=? where sno=?"

            cmd.Parameters.AddWithValue("@codep", myLedgerCode)

            cmd.Parameters.AddWithValue("@mobile", txtPhone.Text)
            cmd.Parameters.AddWithValue("@email", txtEmail.Text)
            cmd.Parameters.AddWithValue("@complain", txtQuery1.Text)

            cmd.Parameters.AddWithValue("@status", txtStatus.Text)
            cmd.Parameters.AddWithValue("@asignid", myMrCode)
            cmd.Parameters.AddWithValue("@remarkby", txtRemark.Text)
            cmd.Parameters.AddWithValue("@sno", mySno)

            cmd.ExecuteNonQuery()
            conn.Close()
            saveOk = True

            anychangeindata = "yes"



        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Inserts a follow-up row that copies the current fields and links back through evoucher =
    ''' myVoucher. When the status is CLOSE, it then marks the whole chain closed on the same
    ''' connection before closing it.
    ''' </summary>
    Private Sub Asign_Customer()
        saveOk = False

        Try

            If myLedgerCode Is Nothing Then myLedgerCode = String.Empty
            If myMrCode Is Nothing Then myMrCode = String.Empty

            Dim conn As New OleDbConnection
            conn.ConnectionString = connectionString
            conn.Open()

            Dim cmd As New OleDbCommand
            cmd.Connection = conn
            cmd.CommandText = "insert into COMPLAINS(codep,mobile,email,complain,status,asignid,remarkby,evoucher,eDate,eTime) values(?,?,?,?,?,?,?,?,?,?) "

            cmd.Parameters.AddWithValue("@codep", myLedgerCode)

            cmd.Parameters.AddWithValue("@mobile", txtPhone.Text)
            cmd.Parameters.AddWithValue("@email", txtEmail.Text)
            cmd.Parameters.AddWithValue("@complain", txtQuery1.Text)

            cmd.Parameters.AddWithValue("@status", txtStatus.Text)
            cmd.Parameters.AddWithValue("@asignid", myMrCode)
            cmd.Parameters.AddWithValue("@remarkby", txtRemark.Text)
            cmd.Parameters.AddWithValue("@evoucher", myVoucher)
            cmd.Parameters.AddWithValue("@eDate", Format(Now, "dd-MMM-yyyy HH:mm:ss tt"))
            cmd.Parameters.AddWithValue("@eTime", Format(Now, "HH:mm:ss tt"))

            cmd.ExecuteNonQuery()

            If txtStatus.Text = "CLOSE" Then
                Dim cmd1 As New OleDbCommand
                cmd1.Connection = conn
                ' Closes both the row whose sno is myVoucher and every row linked to it by
                ' evoucher. Example: with myVoucher 17, row 17 and all rows with evoucher 17,
                ' including the one just inserted, get status CLOSE.
                cmd1.CommandText = "UPDATE complains set status=? where sno=? or evoucher=? "
                cmd1.Parameters.AddWithValue("@status", txtStatus.Text)
                cmd1.Parameters.AddWithValue("@sno", myVoucher)
                cmd1.Parameters.AddWithValue("@evoucher", myVoucher)
                cmd1.ExecuteNonQuery()
            End If

            conn.Close()

            anychangeindata = "yes"

            meAddNew = "yes"
            saveOk = True

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Shows the popup named by pnl ("print", "save" or "msg") and lays panelShadow behind it as a
    ''' drop shadow of the same size, offset 15 pixels right and down; any other value does nothing.
    ''' Example: panelSave at (300, 200) gets its shadow at (315, 215).
    ''' </summary>
    Public Sub Shadow(pnl As String)

        If pnl = "print" Then
            panelPrint.Visible = True
            panelShadow.Left = panelPrint.Left + 15
            panelShadow.Top = panelPrint.Top + 15
            panelShadow.Width = panelPrint.Width
            panelShadow.Height = panelPrint.Height
            panelShadow.Visible = True

        ElseIf pnl = "save" Then
            panelSave.Visible = True
            panelShadow.Left = panelSave.Left + 15
            panelShadow.Top = panelSave.Top + 15
            panelShadow.Width = panelSave.Width
            panelShadow.Height = panelSave.Height
            panelShadow.Visible = True
            ' Bringing the save panel to the front keeps it above the shadow panel; the other two
            ' branches do not change the stacking order.
            panelSave.BringToFront()
            btnSaveYes.Focus()


        ElseIf pnl = "msg" Then
            panelMessage.Visible = True
            panelShadow.Left = panelMessage.Left + 15
            panelShadow.Top = panelMessage.Top + 15
            panelShadow.Width = panelMessage.Width
            panelShadow.Height = panelMessage.Height
            panelShadow.Visible = True


        End If

    End Sub

    ''' <summary>
    ''' Same focus colouring as the entry boxes, except that Leave restores a white background.
    ''' </summary>
    Private Sub btnSaveYes_Enter(sender As Object, e As EventArgs) Handles btnSaveYes.Enter, btnSaveNo.Enter, btnView.Enter, btnPrint.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub btnSaveYes_Leave(sender As Object, e As EventArgs) Handles btnSaveYes.Leave, btnSaveNo.Leave, btnView.Leave, btnPrint.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White

    End Sub

    ''' <summary>
    ''' Runs the save path chosen by meLoadAs while the message popup is shown. The "new" path keeps
    ''' the form open and, on success, re-runs AlignMe to clear the boxes for the next complaint.
    ''' The "modify" and "asign" paths close the form and reload the complaint list on success, and
    ''' on failure return to editing through RestoreAfterFailedSave.
    ''' </summary>
    Private Sub btnSaveYes_Click(sender As Object, e As EventArgs) Handles btnSaveYes.Click

        If meLoadAs = "new" Then

            panelShadow.Visible = False
            panelSave.Visible = False

            lblMsg.Text = "Saving Ticket"
            Shadow("msg")
            Add_Customer()

            panelShadow.Visible = False
            panelMessage.Visible = False
            panelMain.Enabled = True
            panelAsignTo.Enabled = True
            txtCname.Focus()
            ' Forces an immediate repaint after the popups are hidden; on failure the boxes keep
            ' the entered text.
            Me.Refresh()
            If saveOk Then AlignMe()

        ElseIf meLoadAs = "modify" Then

            panelShadow.Visible = False
            panelSave.Visible = False

            lblMsg.Text = "Updating Complain"

            Shadow("msg")

            Call Update_Customer()
            ' On failure the form stays open with its text intact; the exception has already been
            ' shown by the save method.
            If Not saveOk Then RestoreAfterFailedSave() : Exit Sub
            Me.Close()
            ShadowForm1.Close()
            ComplainListForm.Enabled = True
            ComplainListForm.Load_Customers()
            ComplainListForm.DGV.Focus()

        ElseIf meLoadAs = "asign" Then

            panelShadow.Visible = False
            panelSave.Visible = False

            lblMsg.Text = "Updating Complain"

            Shadow("msg")

            Call Asign_Customer()
            If Not saveOk Then RestoreAfterFailedSave() : Exit Sub
            Me.Close()
            ShadowForm1.Close()
            ComplainListForm.Enabled = True
            ComplainListForm.Load_Customers()
            ComplainListForm.DGV.Focus()


        End If

    End Sub

    ''' <summary>
    ''' Reverses what the save confirmation disabled and hid, leaving the entered text so it can be
    ''' corrected and saved again.
    ''' </summary>
    Private Sub RestoreAfterFailedSave()
        panelShadow.Visible = False
        panelMessage.Visible = False
        panelMain.Enabled = True
        panelAsignTo.Enabled = True
        txtCname.Focus()
    End Sub

    ''' <summary>
    ''' Declining the save returns to the entry panels with everything as typed, with focus on the
    ''' name box.
    ''' </summary>
    Private Sub btnSaveNo_Click(sender As Object, e As EventArgs) Handles btnSaveNo.Click
        panelSave.Visible = False
        panelShadow.Visible = False
        panelMain.Enabled = True
        panelAsignTo.Enabled = True
        txtCname.Focus()
    End Sub

    ''' <summary>
    ''' Escape on either confirmation button acts as No.
    ''' </summary>
    Private Sub btnDeleteNo_KeyDown(sender As Object, e As KeyEventArgs) Handles btnSaveNo.KeyDown, btnSaveYes.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnSaveNo_Click(btnSaveNo, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds a document drawn by BlankForm_Print and hands it to PrintPriviewForm, disabling this
    ''' form. FromForm and FromFormFocus record this form and btnView on the preview form.
    ''' </summary>
    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        Dim prndoc As New System.Drawing.Printing.PrintDocument
        AddHandler prndoc.PrintPage, AddressOf BlankForm_Print
        Me.Enabled = False
        ' totalPage is a shared value copied to the preview form; the document itself always
        ' reports a single page.
        PrintPriviewForm.totalPage = totalPage
        PrintPriviewForm.Show()
        PrintPriviewForm.FromForm = Me
        PrintPriviewForm.FromFormFocus = btnView
        PrintPriviewForm.PrintPreviewControl1.Document = prndoc

    End Sub

    ''' <summary>
    ''' Prints the blank sheet with the printer and copy count chosen in the dialog. Whether it
    ''' printed or was cancelled, the print popup and its shadow are then hidden and entry resumes
    ''' at the status box.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Dim prndoc As New System.Drawing.Printing.PrintDocument
        AddHandler prndoc.PrintPage, AddressOf BlankForm_Print
        prndoc.DocumentName = "WAVES-CustomerInfoForm"

        Dim prnDlg As New PrintDialog
        prnDlg.Document = prndoc
        prnDlg.AllowSomePages = True
        If prnDlg.ShowDialog = DialogResult.OK Then
            prndoc.PrinterSettings = prnDlg.PrinterSettings
            prndoc.PrinterSettings.Copies = prnDlg.PrinterSettings.Copies
            prndoc.Print()
        End If
        panelPrint.Visible = False
        panelShadow.Visible = False
        panelMain.Enabled = True
        txtStatus.Focus()

    End Sub

    ''' <summary>
    ''' Escape on either print button closes the print popup the same way as after printing.
    ''' </summary>
    Private Sub btnView_KeyDown(sender As Object, e As KeyEventArgs) Handles btnView.KeyDown, btnPrint.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelPrint.Visible = False
            panelShadow.Visible = False
            panelMain.Enabled = True
            txtStatus.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Draws a one-page blank information sheet at fixed coordinates: a page number, the company
    ''' heading from the shared company fields, dotted lines to fill in, an office-use section, an
    ''' optional optical power grid and an end marker. y is a running vertical cursor advanced after
    ''' each line.
    ''' </summary>
    Sub BlankForm_Print(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim evnt As System.Drawing.Printing.PrintPageEventArgs = e
        Dim astr As String = String.Empty
        '---- Page No

        astr = "Page : 1 of 1"
        Dim prnFont As New Font("Courier New", 10, FontStyle.Regular)
        Dim fsize As New SizeF
        fsize = evnt.Graphics.MeasureString(astr, prnFont)
        Dim brush1 As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        ' Right-aligns within the 50 to 800 band: x = 50 + (750 - width), so the text ends at 800.
        ' Example: a 120-wide string starts at 680.
        Dim startP As System.Drawing.Point = New System.Drawing.Point(CInt(50 + (750 - fsize.Width)), 10)
        evnt.Graphics.DrawString(astr, prnFont, brush1, startP)
        '---- Company Name 
        Dim y As Double = 30


        prnFont = New Font("Times New Roman", 12, FontStyle.Bold)
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(compshort, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Blue)
        ' Centres within the same band: x = 50 + (750 - width) / 2. Example: a 300-wide heading
        ' starts at 50 + 225 = 275.
        startP = New System.Drawing.Point(CInt(50 + (750 - fsize.Width) / 2), CInt(y))
        evnt.Graphics.DrawString(compshort, prnFont, brush1, startP)

        y = y + 20

        prnFont = New Font("Times New Roman", 24, FontStyle.Bold)
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(compname, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Blue)
        startP = New System.Drawing.Point(CInt(50 + (750 - fsize.Width) / 2), CInt(y))
        evnt.Graphics.DrawString(compname, prnFont, brush1, startP)

        prnFont = New Font("Arial", 10, FontStyle.Regular)
        y = y + 40
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(companyadd, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(CInt(50 + (750 - fsize.Width) / 2), CInt(y))
        evnt.Graphics.DrawString(companyadd, prnFont, brush1, startP)
        y = y + 20

        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(companyAdd1, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(CInt(50 + (750 - fsize.Width) / 2), CInt(y))
        evnt.Graphics.DrawString(companyAdd1, prnFont, brush1, startP)

        y = y + 20
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(compphon, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(CInt(50 + (750 - fsize.Width) / 2), CInt(y))
        evnt.Graphics.DrawString(compphon, prnFont, brush1, startP)

        y = y + 30
        ' A comptype of "SCHOOL" switches the label from CUSTOMER to STUDENT; any other value
        ' keeps CUSTOMER.
        astr = IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER") & " INFORMATION FORM"


        prnFont = New Font("Courier New", 14, FontStyle.Bold)
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(astr, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(CInt(50 + (750 - fsize.Width) / 2), CInt(y))
        evnt.Graphics.DrawString(astr, prnFont, brush1, startP)

        Dim myPen As Pen = New Pen(System.Drawing.Color.Black, 1)

        y = y + 30
        startP = New System.Drawing.Point(50, CInt(y))
        ' Rule lines span 50 to 800, the same band used to centre and right-align text.
        Dim endP As Point = New System.Drawing.Point(800, CInt(y))
        evnt.Graphics.DrawLine(myPen, startP, endP)

        y = y + 25
        prnFont = New Font("Courier New", 12, FontStyle.Bold)

        astr = "Name          :.........................................................."
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(astr, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(50, CInt(y))
        evnt.Graphics.DrawString(astr, prnFont, brush1, startP)


        y = y + 30
        astr = "Mobile        :................."
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(astr, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(50, CInt(y))
        evnt.Graphics.DrawString(astr, prnFont, brush1, startP)


        ' Phone shares the Mobile line, starting at x 400 without advancing y.
        astr = "Phone    :............................."
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(astr, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(CInt(400), CInt(y))
        evnt.Graphics.DrawString(astr, prnFont, brush1, startP)


        y = y + 30
        astr = "E-Mail        :.........................................................."
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(astr, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(50, CInt(y))
        evnt.Graphics.DrawString(astr, prnFont, brush1, startP)


        y = y + 30
        astr = "Father Name   :.........................................................."
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(astr, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(50, CInt(y))
        evnt.Graphics.DrawString(astr, prnFont, brush1, startP)


        y = y + 30
        astr = "Address       :.........................................................."
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(astr, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(50, CInt(y))
        evnt.Graphics.DrawString(astr, prnFont, brush1, startP)


        y = y + 30
        astr = "City          :................."
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(astr, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(50, CInt(y))
        evnt.Graphics.DrawString(astr, prnFont, brush1, startP)

        ' State and Country share the City line, at x 400 and 600.
        astr = "State  :.........."
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(astr, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(400, CInt(y))
        evnt.Graphics.DrawString(astr, prnFont, brush1, startP)

        astr = "Country :..........."
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(astr, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(600, CInt(y))
        evnt.Graphics.DrawString(astr, prnFont, brush1, startP)

        y = y + 30
        astr = "Date of Birth :.........................................................."
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(astr, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(50, CInt(y))
        evnt.Graphics.DrawString(astr, prnFont, brush1, startP)

        y = y + 30
        astr = "Married       :  Yes/No"
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(astr, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(50, CInt(y))
        evnt.Graphics.DrawString(astr, prnFont, brush1, startP)

        y = y + 30
        astr = "Ann.Date      :.........................................................."
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(astr, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(50, CInt(y))
        evnt.Graphics.DrawString(astr, prnFont, brush1, startP)

        y = y + 30
        astr = "Feedback      :.........................................................."
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(astr, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(50, CInt(y))
        evnt.Graphics.DrawString(astr, prnFont, brush1, startP)

        y = y + 40
        startP = New System.Drawing.Point(50, CInt(y))
        endP = New System.Drawing.Point(800, CInt(y))
        evnt.Graphics.DrawLine(myPen, startP, endP)

        y = y + 50
        astr = "Office Use Only"
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(astr, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(CInt(50 + (750 - fsize.Width) / 2), CInt(y))
        evnt.Graphics.DrawString(astr, prnFont, brush1, startP)

        y = y + 40
        startP = New System.Drawing.Point(50, CInt(y))
        endP = New System.Drawing.Point(800, CInt(y))
        evnt.Graphics.DrawLine(myPen, startP, endP)

        y = y + 30
        astr = IIf(comptype = "SCHOOL", "STUDENT ", "CUSTOMER") & " Code  :........................................................"
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(astr, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(50, CInt(y))
        evnt.Graphics.DrawString(astr, prnFont, brush1, startP)

        y = y + 30
        astr = "Notes          :........................................................"
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(astr, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(50, CInt(y))
        evnt.Graphics.DrawString(astr, prnFont, brush1, startP)

        y = y + 40
        startP = New System.Drawing.Point(50, CInt(y))
        endP = New System.Drawing.Point(800, CInt(y))
        evnt.Graphics.DrawLine(myPen, startP, endP)

        ' InStr returns 0 when "OPTICAL" is absent, so the power section is printed for any
        ' comptype that contains that text anywhere.
        If InStr(comptype, "OPTICAL") <> 0 Then

            y = y + 30
            astr = "POWER DETAIL"
            fsize = New SizeF
            fsize = evnt.Graphics.MeasureString(astr, prnFont)
            brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            startP = New System.Drawing.Point(CInt(50 + (750 - fsize.Width) / 2), CInt(y))
            evnt.Graphics.DrawString(astr, prnFont, brush1, startP)


            y = y + 20
            Dim yy As Integer = CInt(y)
            ' Three rows by six columns of 100 by 50 boxes. c runs from 1 to 6, so the grid spans
            ' x 150 to 750 and y from yy to yy + 150.
            For r = 0 To 2
                For c = 1 To 6
                    evnt.Graphics.DrawRectangle(myPen, 50 + (100 * c), yy + (50 * r), 100, 50)
                Next
            Next

            ' Column headings go in the top row, each centred in its 100-wide cell from x 250
            ' onward; the first cell of that row stays empty.
            y = y + 15
            astr = "SPH"
            fsize = New SizeF
            fsize = evnt.Graphics.MeasureString(astr, New Font("Arial", 15, FontStyle.Bold))
            brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            startP = New System.Drawing.Point(CInt(250 + (100 - fsize.Width) / 2), CInt(y))
            evnt.Graphics.DrawString(astr, New Font("Arial", 15), brush1, startP)


            astr = "CYL"
            fsize = New SizeF
            fsize = evnt.Graphics.MeasureString(astr, New Font("Arial", 15, FontStyle.Bold))
            brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            startP = New System.Drawing.Point(CInt(350 + (100 - fsize.Width) / 2), CInt(y))
            evnt.Graphics.DrawString(astr, New Font("Arial", 15), brush1, startP)

            astr = "AXIS"
            fsize = New SizeF
            fsize = evnt.Graphics.MeasureString(astr, New Font("Arial", 15, FontStyle.Bold))
            brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            startP = New System.Drawing.Point(CInt(450 + (100 - fsize.Width) / 2), CInt(y))
            evnt.Graphics.DrawString(astr, New Font("Arial", 15), brush1, startP)

            astr = "ADD"
            fsize = New SizeF
            fsize = evnt.Graphics.MeasureString(astr, New Font("Arial", 15, FontStyle.Bold))
            brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            startP = New System.Drawing.Point(CInt(550 + (100 - fsize.Width) / 2), CInt(y))
            evnt.Graphics.DrawString(astr, New Font("Arial", 15), brush1, startP)

            astr = "VISION"
            fsize = New SizeF
            fsize = evnt.Graphics.MeasureString(astr, New Font("Arial", 15, FontStyle.Bold))
            brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            startP = New System.Drawing.Point(CInt(650 + (100 - fsize.Width) / 2), CInt(y))
            evnt.Graphics.DrawString(astr, New Font("Arial", 15), brush1, startP)

            y = y + 50
            ' RE and LE label the second and third rows in the first column, each 50 below the
            ' previous text line.
            astr = "RE"
            fsize = New SizeF
            fsize = evnt.Graphics.MeasureString(astr, New Font("Arial", 15, FontStyle.Bold))
            brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            startP = New System.Drawing.Point(CInt(150 + (100 - fsize.Width) / 2), CInt(y))
            evnt.Graphics.DrawString(astr, New Font("Arial", 15), brush1, startP)

            y = y + 50
            astr = "LE"
            fsize = New SizeF
            fsize = evnt.Graphics.MeasureString(astr, New Font("Arial", 15, FontStyle.Bold))
            brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            startP = New System.Drawing.Point(CInt(150 + (100 - fsize.Width) / 2), CInt(y))
            evnt.Graphics.DrawString(astr, New Font("Arial", 15), brush1, startP)

            ' Adding 80 moves past the grid: the LE text sits at yy + 115, so the next line starts
            ' at yy + 195, below the grid bottom at yy + 150.
            y = y + 80
            astr = "Lense Type     :........................................................"
            fsize = New SizeF
            fsize = evnt.Graphics.MeasureString(astr, prnFont)
            brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            startP = New System.Drawing.Point(50, CInt(y))
            evnt.Graphics.DrawString(astr, prnFont, brush1, startP)

            y = y + 30
            astr = "Frame Type     :........................................................"
            fsize = New SizeF
            fsize = evnt.Graphics.MeasureString(astr, prnFont)
            brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            startP = New System.Drawing.Point(50, CInt(y))
            evnt.Graphics.DrawString(astr, prnFont, brush1, startP)

            y = y + 40
            startP = New System.Drawing.Point(50, CInt(y))
            endP = New System.Drawing.Point(800, CInt(y))
            evnt.Graphics.DrawLine(myPen, startP, endP)

        End If

        y = y + 5
        astr = "**** End of Document ****"
        fsize = New SizeF
        fsize = evnt.Graphics.MeasureString(astr, prnFont)
        brush1 = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        startP = New System.Drawing.Point(CInt(50 + (750 - fsize.Width)), CInt(y))
        evnt.Graphics.DrawString(astr, prnFont, brush1, startP)

        ' Ends the print job after this page, matching the "Page : 1 of 1" header.
        evnt.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Opens the SMS form over ShadowForm2 with the mobile number and a greeting filled in, and
    ''' disables this form while it is open. The greeting uses the customer name, or "Sir," when the
    ''' name is blank, and ends with Setting.SmsSignature.
    ''' </summary>
    Private Sub linkSms_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkSms.LinkClicked
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesSMSForm.meLoadFrom = Me.Name

        WavesSMSForm.meFocusTo = txtCname
        WavesSMSForm.txtTo.Text = txtMobile.Text
        WavesSMSForm.txtMessage.Text = "Dear " & IIf(txtCname.Text.Trim.Length > 0, txtCname.Text, "Sir,") & " Thanks for Connecting with us. Your id is ~~~~ from " & Setting.SmsSignature
        ShadowForm2.ShadoAlign(WavesSMSForm)
        WavesSMSForm.txtTo.Focus()

    End Sub

    ''' <summary>
    ''' Same pattern for e-mail: the address comes from txtEmail, the subject is cleared and the
    ''' body is signed with compname. Get_email_id is called after the mailer has been positioned
    ''' and focused.
    ''' </summary>
    Private Sub linkEmail_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkEmail.LinkClicked

        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = txtCname
        WavesMailerForm.txtTo.Text = txtEmail.Text
        WavesMailerForm.txtSubject.Text = ""
        WavesMailerForm.txtMessage.Text = "Dear " & IIf(txtCname.Text.Trim.Length > 0, txtCname.Text, "Sir,") & vbCrLf & vbCrLf & vbCrLf & "Thanks From " & compname
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub

    ''' <summary>
    ''' Looks up licno in the mlid table and colours the form by the result. It turns red with a
    ''' message when a year has passed since the first matching row's Idate, white while that year
    ''' is still running, and blue with a message when no row matches.
    ''' </summary>
    Public Sub CheckLicense(licno As String)

        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString

        ' Any exception from the query or the date conversion is caught and ignored, leaving the
        ' background colour as it was.
        Try

            Dim cmd As New OleDbCommand
            cmd.Connection = conn
            cmd.CommandText = "select * from mlid where vcn=? "
            cmd.Parameters.AddWithValue("@a", licno)

            Dim da As New OleDbDataAdapter(cmd)
            Dim dt As New DataTable

            conn.Open()
            da.Fill(dt)
            conn.Close()

            If dt.Rows.Count > 0 Then

                ' The test uses <=, so on the anniversary of Idate the license already counts as
                ' expired.
                If DateAdd(DateInterval.Year, 1, Convert.ToDateTime(dt.Rows(0)("Idate"))) <= Today.Date Then

                    MsgBox("License Expired")
                    Me.BackColor = Color.Red

                Else
                    Me.BackColor = Color.White

                End If

            Else
                MsgBox("License Not Found")
                Me.BackColor = Color.Blue

            End If

        Catch ex As Exception

        End Try

    End Sub
End Class
