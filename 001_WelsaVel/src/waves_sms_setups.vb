' Manages SMS templates and chooses which template serves each default purpose, on a two-tab form.
' One grid lists the templates in smsTmpMst and the other lists the smsDefSetups rows of type
' DEFAULT, each naming a template in its smsname column. On the templates grid, F2 and F3 open an
' overlay panel for a new or edited template; btnSaveTemplate_Click writes it and reloads the
' grid. On the setups grid, Enter places a combo box of template ids over the current row, and
' Ctrl+S asks for confirmation before writing every row back. The wish buttons look up the
' template joined to a setup id, copy its text into send_sms, load recipients there and show that
' form.
Imports System.Data.OleDb
Imports System.IO
Public Class waves_sms_setups
    Public temp_id As Integer
    Dim dt_sms_sch As New DataTable
    ''' <summary>
    ''' dt_wishes receives the table that Wishes_msg and Gen_msg read. Its first cell becomes the
    ''' message text.
    ''' </summary>
    Dim dt_wishes, dt4 As DataTable, dt_template As New DataTable
    Dim dt3 As New DataTable
    Dim auto_send_msg As String
    ''' <summary>
    ''' sms_message holds the first column of the first row returned by get_waves_sms_data. That
    ''' text is then copied into send_sms.text_message.
    ''' </summary>
    Dim current_time, sms_message As String
    Dim Bday_time, Ann_time As String
    Dim gen_time As String
    Dim fest_time As String
    ''' <summary>
    ''' These three values are escaped into the query string that autosms builds for each recipient.
    ''' </summary>
    Dim USER_ID As String = ""
    Dim password As String = ""
    Dim sender_Id As String = ""
    ''' <summary>
    ''' F2 sets this to "new" and F3 sets it to "edit". btnSaveTemplate_Click inserts only when the
    ''' value is "new" and runs an update for any other value.
    ''' </summary>
    Dim myTemplateTask As String
    ''' <summary>
    ''' Building the form sets its MDI parent and shows mainform before Load runs.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    ''' <summary>
    ''' Sizes the form to mainwidth by mainheight2 and lays out the grids and panels. It then fills
    ''' the setups grid, the templates grid and the combo list.
    ''' </summary>
    Private Sub me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2

        Label3.Text = "SMS TEMPLATE"

        ' The tab container is shifted left 5 pixels and made 10 wider, so its borders sit outside
        ' the form's edges.
        Tab_Container_SMS.Left = -5
        Tab_Container_SMS.Top = 0
        Tab_Container_SMS.Width = Me.Width + 10
        Tab_Container_SMS.Height = Me.Height + 5

        DGV_SMS.Left = 0
        DGV_SMS.Top = 0
        DGV_SMS.Width = Me.Width + 2
        DGV_SMS.Height = Tab_Templates.Height

        DGV_Setup.Left = 0
        DGV_Setup.Top = 0
        DGV_Setup.Width = Me.Width
        DGV_Setup.Height = Tab_default_setups.Height

        ' Both overlay panels are centred on the form and hidden here. Shadow shows them later at
        ' these positions.
        panelTemplate.Left = (Me.Width - panelTemplate.Width) / 2
        panelTemplate.Top = (Me.Height - panelTemplate.Height) / 2
        panelTemplate.Visible = False

        panelSaveSetting.Left = (Me.Width - panelSaveSetting.Width) / 2
        panelSaveSetting.Top = (Me.Height - panelSaveSetting.Height) / 2
        panelSaveSetting.Visible = False

        panelShadow.Visible = False
        ComboBox1.Visible = False

        Load_SMS_Setups()
        Load_Template()

        load_SMSNAMe()
    End Sub
    ''' <summary>
    ''' GROUP BY returns each template id once, in sorted order, even when several smsTmpMst rows
    ''' share it. This runs again each time Enter opens the combo, so templates added after Load
    ''' also appear.
    ''' </summary>
    Private Sub load_SMSNAMe()

        ComboBox1.Items.Clear()

        Dim CN As New OleDbConnection
        CN.ConnectionString = connectionString


        CN.Open()

        Dim cmd As New OleDbCommand
        cmd.Connection = CN

        cmd.CommandText = "select smsId from smsTmpMst group by smsId order by smsId"
        Dim da As New OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        da.Fill(dt)
        CN.Close()
        For Each testRow As DataRow In dt.Rows
            ComboBox1.Items.Add(testRow("smsId"))
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the columns on every call, so it is safe to call again after a save. The hidden
    ''' columns keep the head, item and foot parts separate so F3 can edit them, while MSG shows
    ''' them joined.
    ''' </summary>
    Public Sub Load_Template()

        DGV_SMS.Columns.Clear()

        DGV_SMS.Columns.Add("Sno", "SNO")
        DGV_SMS.Columns("Sno").Width = 50

        DGV_SMS.Columns.Add("sNAME", "Name")
        DGV_SMS.Columns("sNAME").Width = 150

        DGV_SMS.Columns.Add("MSG", "Template")
        ' The template column takes the width left after the fixed columns; a form 1200 pixels
        ' wide gives a 1000-pixel column.
        DGV_SMS.Columns("MSG").Width = Me.Width - 200

        DGV_SMS.Columns.Add("id", "id")
        DGV_SMS.Columns("id").Visible = False

        DGV_SMS.Columns.Add("smsHead", "smsHead")
        DGV_SMS.Columns("smsHead").Visible = False

        DGV_SMS.Columns.Add("smsItem", "smsItem")
        DGV_SMS.Columns("smsItem").Visible = False

        DGV_SMS.Columns.Add("smsFoot", "smsFoot")
        DGV_SMS.Columns("smsFoot").Visible = False

        DGV_SMS.RowTemplate.Height = 28
        FormatDataGridView(DGV_SMS, StyleGrid.Bold, BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 4)
        ' Alternating rows use the form's BackColor darkened by 10 on each channel; for example,
        ' (240,240,240) becomes (230,230,230).
        DGV_SMS.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))
        DGV_SMS.ColumnHeadersVisible = True

        Dim CN As New OleDbConnection
        CN.ConnectionString = connectionString


        CN.Open()

        Try
            Dim cmd As New OleDbCommand
            cmd = New OleDbCommand
            cmd.Connection = CN


            cmd.CommandText = "select * from smsTmpMst ORDER by smsId"

            Dim dt As New DataTable
            Dim da As New OleDbDataAdapter(cmd)

            da.Fill(dt)

            ' Sno numbers rows from 1 in smsId order and ignores the stored Id. The stored Id goes
            ' to the hidden id column, which the edit save uses as its key.
            If dt.Rows.Count > 0 Then
                Dim sno As Integer = 1
                For Each row As DataRow In dt.Rows
                    DGV_SMS.Rows.Add()

                    With DGV_SMS.Rows(DGV_SMS.Rows.Count - 1)
                        .Cells("Sno").Value = sno
                        .Cells("id").Value = row("Id")

                        .Cells("sNAME").Value = row("smsId")
                        ' The displayed text joins the three parts with single spaces, so a
                        ' missing part still leaves its separating space.
                        .Cells("MSG").Value = row("smsHead") & " " & row("smsItem") & " " & row("smsFoot")
                        ' Appending String.Empty turns a DBNull into "", so F3 can assign the cell
                        ' value straight to a TextBox.
                        .Cells("smsHead").Value = row("smsHead") & String.Empty
                        .Cells("smsItem").Value = row("smsItem") & String.Empty
                        .Cells("smsFoot").Value = row("smsFoot") & String.Empty

                        sno = sno + 1
                    End With

                Next
            Else
                ' An empty table gives one placeholder row with hint text and an empty id cell.
                DGV_SMS.Rows.Add()

                With DGV_SMS.Rows(DGV_SMS.Rows.Count - 1)
                    .Cells("Sno").Value = ""
                    .Cells("sNAME").Value = ""
                    .Cells("MSG").Value = "Press F2 to create new"
                End With
            End If

        Catch ex As Exception

        End Try
        CN.Close()
    End Sub
    ''' <summary>
    ''' Loads only the DEFAULT rows, ordered by sno. The sno in the SNO column is the key the
    ''' settings save updates by.
    ''' </summary>
    Public Sub Load_SMS_Setups()

        DGV_Setup.Columns.Clear()
        DGV_Setup.Columns.Add("SNO", "SNO")
        DGV_Setup.Columns("SNO").Width = 50
        DGV_Setup.Columns("SNO").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV_Setup.Columns.Add("field", "Template For")
        DGV_Setup.Columns("field").Width = Me.Width - 200

        DGV_Setup.Columns.Add("smsname", "Template")
        DGV_Setup.Columns("smsname").Width = 150

        DGV_Setup.RowTemplate.Height = 28
        FormatDataGridView(DGV_Setup, StyleGrid.Bold, BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 4)
        DGV_Setup.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))
        DGV_Setup.ColumnHeadersVisible = True

        Dim CN As New OleDbConnection
        CN.ConnectionString = connectionString


        CN.Open()

        Try
            Dim cmd As New OleDbCommand
            cmd = New OleDbCommand
            cmd.Connection = CN

            cmd.CommandText = "select * from smsDefSetups where smstype='DEFAULT' ORDER by sno "
            Dim dt As DataTable = New DataTable
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(dt)

            For Each row As DataRow In dt.Rows
                DGV_Setup.Rows.Add()

                With DGV_Setup.Rows(DGV_Setup.Rows.Count - 1)
                    .Cells("SNO").Value = row("sno")
                    .Cells("field").Value = row("field")
                    .Cells("smsname").Value = row("smsname")
                End With

            Next

        Catch ex As Exception

        End Try
        CN.Close()

    End Sub
    ''' <summary>
    ''' Escape closes the form and returns focus to mainform. Either arrow key switches to the
    ''' setups tab, since there are only two tabs. F2 opens a blank template panel, and F3 fills the
    ''' panel from the current row's hidden columns.
    ''' </summary>
    Private Sub DGV_SMS_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_SMS.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        ElseIf e.KeyCode = Keys.Right Then
            Tab_Container_SMS.SelectedIndex = 1
            DGV_Setup.Focus()
            Label3.Text = "SMS SETUP"
        ElseIf e.KeyCode = Keys.Left Then
            Tab_Container_SMS.SelectedIndex = 1
            DGV_Setup.Focus()
            Label3.Text = "SMS SETUP"
        ElseIf e.KeyCode = Keys.F2 Then
            Text_template_name.Text = ""
            txtSmsHead.Text = ""
            txtSmsItem.Text = ""
            txtSmsFoot.Text = ""
            myTemplateTask = "new"
            ' The grid stays disabled while the panel is open. This keeps the current row fixed,
            ' and the edit save reads its id.
            DGV_SMS.Enabled = False
            Shadow("template")
            Text_template_name.Focus()
        ElseIf e.KeyCode = Keys.F3 Then
            If DGV_SMS.CurrentRow Is Nothing Then Exit Sub
            Text_template_name.Text = DGV_SMS.Item("sNAME", DGV_SMS.CurrentRow.Index).Value
            txtSmsHead.Text = DGV_SMS.Item("smsHead", DGV_SMS.CurrentRow.Index).Value
            txtSmsItem.Text = DGV_SMS.Item("smsItem", DGV_SMS.CurrentRow.Index).Value
            txtSmsFoot.Text = DGV_SMS.Item("smsFoot", DGV_SMS.CurrentRow.Index).Value

            myTemplateTask = "edit"
            DGV_SMS.Enabled = False
            Shadow("template")
            Text_template_name.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter (key code 13) places ComboBox1 over the current row's smsname cell. Its top is the
    ''' 28-pixel header plus 28 pixels per visible row above it; with current row 5 and first
    ''' displayed row 2, that gives 28 + 3*28 = 112.
    ''' </summary>
    Private Sub DGV_SETUPS_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_Setup.KeyDown
        If e.KeyCode = 13 Then
            ComboBox1.Left = Me.Width - 150
            ComboBox1.Top = 28 + DGV_Setup.Top + (DGV_Setup.CurrentRow.Index - DGV_Setup.FirstDisplayedScrollingRowIndex) * 28
            ComboBox1.Width = DGV_Setup.Columns("smsname").Width
            load_SMSNAMe()
            ComboBox1.Visible = True
            DGV_Setup.Enabled = False
            ' Marking the key handled stops the grid moving down a row on Enter.
            e.Handled = 1
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        ElseIf e.KeyCode = Keys.Left Then
            Tab_Container_SMS.SelectedIndex = 0
            DGV_SMS.Focus()
            Label3.Text = "SMS TEMPLATE"
        ElseIf e.KeyCode = Keys.Right Then
            Tab_Container_SMS.SelectedIndex = 0
            DGV_SMS.Focus()
            Label3.Text = "SMS TEMPLATE"
        End If
    End Sub
    Private Sub DGV_Setup_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV_Setup.KeyPress
        ' Character 19 is produced by Ctrl+S. It opens the save confirmation panel.
        If Asc(e.KeyChar) = 19 Then
            DGV_Setup.Enabled = False
            Shadow("saveSetting")
            btnSaveSettingYes.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Escape discards the choice. Enter writes ComboBox1.Text only into the grid cell, and the
    ''' database changes only after the Ctrl+S confirmation.
    ''' </summary>
    Private Sub ComboBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox1.KeyDown
        If e.KeyCode = Keys.Escape Then
            ComboBox1.Visible = False
            DGV_Setup.Enabled = True
            DGV_Setup.Focus()
        ElseIf e.KeyCode = 13 Then
            DGV_Setup.Item("smsname", DGV_Setup.CurrentRow.Index).Value = ComboBox1.Text
            ComboBox1.Visible = False
            DGV_Setup.Enabled = True
            DGV_Setup.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Setup id 1 is the birthday template. Wishes_msg reports a missing template itself, so this
    ''' Catch runs only when send_sms throws.
    ''' </summary>
    Sub Btn_Bdaymessage_Click(sender As Object, e As EventArgs)

        Try
            sel_type = 1
            Wishes_msg("dob")
            send_sms.Show()
            send_sms.Focus()
            send_sms.Label5.Text = "Birthday Message"
        Catch ex As Exception
            MessageBox.Show("No  Record Found Today", "Empty Value", MessageBoxButtons.OK, MessageBoxIcon.Information)
            send_sms.Show()
            send_sms.Focus()
        End Try

    End Sub
    ''' <summary>
    ''' Setup id 2 is the anniversary template. Any failure here is left to Wishes_msg's own
    ''' handling.
    ''' </summary>
    Sub Btn_anniversary_wishes_Click(sender As Object, e As EventArgs)
        sel_type = 2
        Wishes_msg("anndate")
        send_sms.Show()
        send_sms.Focus()
        send_sms.Label5.Text = "Marriage Anniversary Message"
    End Sub
    Sub Btn_General_Wishes_Click(sender As Object, e As EventArgs)

        Try
            sel_type = 3
            ' When no template is joined to setup id 3, the table is empty and Rows(0) throws. The
            ' Catch then sends the user to the setups tab.
            Dim dt3 As DataTable = get_waves_sms_data(3)
            sms_message = dt3.Rows(0)(0)

            send_sms.text_message.Text = sms_message
            send_sms.Label5.Text = "General Wishes Message"
            dt_date = send_sms.get_all_party()
            send_sms.Show()
            send_sms.Focus()
        Catch
            If (MessageBox.Show("Default SMS is not set yet. Please set it ", "Default SMS is not set", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.OK) Then

                Tab_Container_SMS.SelectedIndex = 1

            End If

        End Try

    End Sub
    Public Sub Btn_Festival_Wishes_Click(sender As Object, e As EventArgs)
        Try
            sel_type = 4
            ' Same flow with setup id 4, except the Catch only shows the message and does not
            ' switch tabs.
            Dim dt3 As DataTable = get_waves_sms_data(4)
            sms_message = dt3.Rows(0)(0)

            send_sms.text_message.Text = sms_message
            send_sms.Label5.Text = "Festival Message"
            dt_date = send_sms.get_all_party()
            send_sms.Show()
            send_sms.Focus()
        Catch
            MessageBox.Show("Default SMS is not set yet. Please set it ", "Default SMS is not set", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub
    ''' <summary>
    ''' Joins a setup to its template on smsId and matches smsDefSetups.id, not sno. If getdata
    ''' throws, the new empty table is returned, so callers fail at Rows(0) inside their own Catch.
    ''' </summary>
    Function get_waves_sms_data(ByVal i As Integer) As DataTable
        Dim dt As New DataTable
        Try
            s = " select smsTmpMst.sms from smsDefSetups INNER JOIN smsTmpMst ON smsDefSetups.smsId=smsTmpMst.smsId where smsDefSetups.id=" & i
            dt = getdata(s)
        Catch ex As Exception

        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Sends one HTTP request per row of dt_date. Each request replaces "#Name#" with column 0 and
    ''' uses column 3, converted to Int64, as the mobile number. A non-numeric number or a failed
    ''' request throws and stops the remaining sends.
    ''' </summary>
    Private Sub autosms(ByVal msg As String)
        Dim mobilenumber As Int64
        Dim name As String
        For i As Integer = 0 To dt_date.Rows.Count - 1

            name = dt_date.Rows(i)(0).ToString
            Dim message As String = msg.Replace("#Name#", name)
            mobilenumber = Convert.ToInt64(dt_date.Rows(i)(3))

            ' Escaping keeps spaces and ampersands in the message or credentials from splitting
            ' the query string. The number is numeric, so it is inserted as is.
            Dim sss As String = "https://smscgateway.com/messageapi.asp?username=" & Uri.EscapeDataString(USER_ID) & "&password=" & Uri.EscapeDataString(password) & "&sender=" & Uri.EscapeDataString(sender_Id) & "&mobile=" & mobilenumber & "&message=" & Uri.EscapeDataString(message)
            Dim wc As New System.Net.WebClient
            wc.DownloadString(sss)
        Next
    End Sub
    ''' <summary>
    ''' Reads the template for the current sel_type, not for its argument, so callers must set
    ''' sel_type first. The argument only selects which customer data send_sms returns.
    ''' </summary>
    Sub Wishes_msg(ByVal type As String)

        Try
            dt_wishes = get_waves_sms_data(sel_type)
            sms_message = dt_wishes.Rows(0)(0)
            send_sms.text_message.Text = sms_message
            dt_date = send_sms.customer_data(type)

        Catch
            MessageBox.Show("Default Message is not set yet. Please Set it", "Default SMS  Required", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Does the same as Wishes_msg but loads all parties and has no Catch, so a missing template
    ''' throws to the caller.
    ''' </summary>
    Public Sub Gen_msg()
        dt_wishes = get_waves_sms_data(sel_type)
        sms_message = dt_wishes.Rows(0)(0)
        send_sms.text_message.Text = sms_message
        dt_date = send_sms.get_all_party()
    End Sub
    ''' <summary>
    ''' Creates a Data folder beside the executable when it does not exist.
    ''' </summary>
    Sub chk_folder_Exist()
        Dim TmpDir As New DirectoryInfo(My.Application.Info.DirectoryPath & "\Data")
        If TmpDir.Exists = False Then
            Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\Data")
        End If
    End Sub
    ''' <summary>
    ''' Copies blank.mdb in only when waves_sms.mdb is absent, so existing data is never
    ''' overwritten. File.Copy throws if the Data folder is missing, so chk_folder_Exist must run
    ''' first.
    ''' </summary>
    Sub chk_filexist()
        If (File.Exists(My.Application.Info.DirectoryPath & "\Data\waves_sms.mdb")) = False Then
            File.Copy(My.Application.Info.DirectoryPath & "\blank.mdb", My.Application.Info.DirectoryPath & "\Data\waves_sms.mdb")
        End If
    End Sub
    ''' <summary>
    ''' Seeds smsSCH with four rows, ids 1 to 4, each with an empty send time, but only when the
    ''' table is empty. Values are inserted by position, so they follow the table's column order.
    ''' </summary>
    Public Sub setSCHData()
        Dim dt3 As New DataTable
        Dim id As Integer = 1
        s = "select * from smsSCH"
        dt3 = getdata(s)
        Dim CN As New OleDbConnection
        CN.ConnectionString = connectionString


        CN.Open()

        If dt3.Rows.Count = 0 Then
            s = "insert into smsSCH values(@id,@smsType,@sendTime)"
            Dim cmd As New OleDbCommand(s, CN)
            cmd.Parameters.AddWithValue("@id", id)
            cmd.Parameters.AddWithValue("@smsType", "Message Sending Time For Birthday Wishes")
            cmd.Parameters.AddWithValue("@sendTime", String.Empty)
            cmd.ExecuteNonQuery()
            id = id + 1

            s = "insert into smsSCH values(@id,@smsType,@sendTime)"
            Dim cmd1 As New OleDbCommand(s, CN)
            cmd1.Parameters.AddWithValue("@id", id)
            cmd1.Parameters.AddWithValue("@smsType", "Message Sending Time For Anniversary Wishes")
            cmd1.Parameters.AddWithValue("@sendTime", String.Empty)
            cmd1.ExecuteNonQuery()
            id = id + 1

            s = "insert into smsSCH values(@id,@smsType,@sendTime)"
            Dim cmd2 As New OleDbCommand(s, CN)
            cmd2.Parameters.AddWithValue("@id", id)
            cmd2.Parameters.AddWithValue("@smsType", "Message Sending Time For General Wishes")
            cmd2.Parameters.AddWithValue("@sendTime", String.Empty)
            cmd2.ExecuteNonQuery()
            id = id + 1

            s = "insert into smsSCH values(@id,@smsType,@sendTime)"
            Dim cmd3 As New OleDbCommand(s, CN)
            cmd3.Parameters.AddWithValue("@id", id)
            cmd3.Parameters.AddWithValue("@smsType", "Message Sending Time For Festival Wishes")
            cmd3.Parameters.AddWithValue("@sendTime", String.Empty)
            cmd3.ExecuteNonQuery()
        End If
        CN.Close()
    End Sub
    ''' <summary>
    ''' Writes each grid row's template name to smsDefSetups, keyed by its SNO, then reloads the
    ''' grid from the database. The form stays disabled while the updates run.
    ''' </summary>
    Private Sub btnSaveSettingYes_Click(sender As Object, e As EventArgs) Handles btnSaveSettingYes.Click
        panelSaveSetting.Visible = False
        panelShadow.Visible = False
        Me.Enabled = False

        Dim CN As New OleDbConnection
        CN.ConnectionString = connectionString


        CN.Open()

        For selectedrowindex As Integer = 0 To DGV_Setup.Rows.Count - 1
            ' OleDb binds ? placeholders by position, so smsName must be added before sno.
            s = "update smsDefSetups set smsName=? where sno=?"
            Dim cmd As New OleDbCommand(s, CN)
            cmd.Parameters.AddWithValue("@smsName", DGV_Setup.Item("smsname", selectedrowindex).Value)
            cmd.Parameters.AddWithValue("@sno", DGV_Setup.Item("SNO", selectedrowindex).Value)
            cmd.ExecuteNonQuery()
        Next

        CN.Close()
        Load_SMS_Setups()
        Me.Enabled = True
        DGV_Setup.Enabled = True
        DGV_Setup.Focus()
    End Sub
    ''' <summary>
    ''' Closes the confirmation without saving. Combo choices remain in the grid until it is
    ''' reloaded.
    ''' </summary>
    Private Sub btnSaveSettingNo_Click(sender As Object, e As EventArgs) Handles btnSaveSettingNo.Click
        panelShadow.Visible = False
        panelSaveSetting.Visible = False
        DGV_Setup.Enabled = True
        DGV_Setup.Focus()
    End Sub
    ''' <summary>
    ''' Follows the same closing sequence as Escape on either grid.
    ''' </summary>
    Private Sub btnExitSeting_Click(sender As Object, e As EventArgs) Handles btnExitSeting.Click
        Me.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub
    ''' <summary>
    ''' Enter moves from the name box to the head box; Escape closes the panel without saving.
    ''' </summary>
    Private Sub Text_template_name_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_template_name.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtSmsHead.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            panelShadow.Visible = False
            panelTemplate.Visible = False
            DGV_SMS.Enabled = True
            DGV_SMS.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Shared by the three message boxes. F1 disables this form and opens FormatFieldListForm,
    ''' passing this form's Name through meLoadFrom.
    ''' </summary>
    Private Sub Text_Temaplate_Message_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSmsHead.KeyDown, txtSmsItem.KeyDown, txtSmsFoot.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelShadow.Visible = False
            panelTemplate.Visible = False
            DGV_SMS.Enabled = True
            DGV_SMS.Focus()

        ElseIf e.KeyCode = Keys.F1 Then
            Me.Enabled = False
            FormatFieldListForm.meLoadFrom = Me.Name
            FormatFieldListForm.Show()
            FormatFieldListForm.DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The head and name must both be non-empty; otherwise the panel reopens with the entered text
    ''' kept. A new template gets the highest id plus one, and an edit updates the id stored in the
    ''' current grid row.
    ''' </summary>
    Private Sub btnSaveTemplate_Click(sender As Object, e As EventArgs) Handles btnSaveTemplate.Click
        panelShadow.Visible = False
        panelTemplate.Visible = False
        Me.Enabled = False

        If txtSmsHead.TextLength = 0 Or Text_template_name.TextLength = 0 Then
            Me.Enabled = True : Shadow("template")
            If MessageBox.Show("Please enter the value", "Some Value Required", MessageBoxButtons.OKCancel, MessageBoxIcon.Error) = Windows.Forms.DialogResult.OK Then
                Text_template_name.Focus()
            End If
            Exit Sub
        Else
            Dim CN As New OleDbConnection
            Try


                CN.ConnectionString = connectionString


                CN.Open()

                Dim cmd As New OleDbCommand
                If myTemplateTask = "new" Then
                    cmd = New OleDbCommand
                    cmd.Connection = CN

                    ' Taking the top id in descending order gives the current maximum; when the
                    ' table is empty the id stays 1, and a maximum of 7 gives 8.
                    cmd.CommandText = "select top 1 id from smsTmpMst order by id desc"

                    Dim dt As New DataTable
                    Dim da As New OleDbDataAdapter(cmd)
                    da.Fill(dt)

                    Dim id As Double = 1
                    If dt.Rows.Count > 0 Then
                        id = dt.Rows(0)("id") + 1
                    End If

                    cmd = New OleDbCommand
                    cmd.Connection = CN
                    ' The values are bound to the five ? placeholders in order: id, name, head,
                    ' item and foot.
                    cmd.CommandText = "insert into smsTmpMst(id,smsid,smsHead,smsItem,smsFoot) values(?,?,?,?,?)"
                    cmd.Parameters.AddWithValue("@TEMP_ID", id)
                    cmd.Parameters.AddWithValue("@TEMP_NAME", Text_template_name.Text)
                    cmd.Parameters.AddWithValue("@smsHead", txtSmsHead.Text)
                    cmd.Parameters.AddWithValue("@smsItem", txtSmsItem.Text)
                    cmd.Parameters.AddWithValue("@smsFoot", txtSmsFoot.Text)
                    cmd.ExecuteNonQuery()

                Else
                    'update
                    s = "update smsTmpMst set smsId=?,smsHead=?,smsItem=?,smsFoot=? where id=?"
                    cmd = New OleDbCommand
                    cmd.Connection = CN
                    cmd.CommandText = s
                    cmd.Parameters.AddWithValue("@name", Text_template_name.Text.ToString)
                    cmd.Parameters.AddWithValue("@smsHead", txtSmsHead.Text)
                    cmd.Parameters.AddWithValue("@smsItem", txtSmsItem.Text)
                    cmd.Parameters.AddWithValue("@smsFoot", txtSmsFoot.Text)
                    ' The grid was disabled when F3 opened the panel, so the current row is still
                    ' the one being edited.
                    cmd.Parameters.AddWithValue("@id", DGV_SMS.Item("id", DGV_SMS.CurrentRow.Index).Value)
                    cmd.ExecuteNonQuery()

                End If

                CN.Close()
            Catch ex As Exception
                ' On any database error the connection is closed and the message shown. The panel
                ' then reopens with the user's input intact.
                CN.Close()
                MessageBox.Show(ex.Message, "Template Not Saved", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Enabled = True : Shadow("template")
                Text_template_name.Focus()
                Exit Sub
            End Try
        End If

        Me.Enabled = True
        ' Reloads so the edited text and renumbered SNO show.
        Load_Template()
        DGV_SMS.Enabled = True
        DGV_SMS.Focus()
    End Sub
    Private Sub btnExitTemplate_Click(sender As Object, e As EventArgs) Handles btnExitTemplate.Click
        panelShadow.Visible = False
        panelTemplate.Visible = False
        DGV_SMS.Enabled = True
        DGV_SMS.Focus()
    End Sub
    ''' <summary>
    ''' Sizes panelShadow like the chosen panel and offsets it 15 pixels right and down. It shows
    ''' both and brings the panel to the front, so the shadow shows only past the panel's edges. Any
    ''' other typ value does nothing.
    ''' </summary>
    Private Sub Shadow(ByVal typ As String)
        If typ = "template" Then
            panelShadow.Width = panelTemplate.Width
            panelShadow.Height = panelTemplate.Height
            panelShadow.Left = panelTemplate.Left + 15
            panelShadow.Top = panelTemplate.Top + 15
            panelShadow.Visible = True
            panelTemplate.Visible = True
            panelTemplate.BringToFront()

        ElseIf typ = "saveSetting" Then
            panelShadow.Width = panelSaveSetting.Width
            panelShadow.Height = panelSaveSetting.Height
            panelShadow.Left = panelSaveSetting.Left + 15
            panelShadow.Top = panelSaveSetting.Top + 15
            panelShadow.Visible = True
            panelSaveSetting.Visible = True
            panelSaveSetting.BringToFront()
        End If
    End Sub
End Class
