' Lists a company's financial years in a grid and, on Enter, acts on the chosen row according to
' CompanyModule.YearMenuChoice: select the year, back it up, restore it, back it up and then
' delete it, or run data updates. On load, alignme sizes and places the header labels, and only
' then does YaerList_grid build grid columns whose widths copy those labels and fill rows from
' CompDT. Enter copies the row's id, dates and registration text into module-level globals
' (compid, financialyearfrom, financialyearto, regdt) that the later steps read. Backup and delete
' open panelBackup with a folder path, and Enter in txtPath writes the backup, stamps backdate
' and, for delete, removes the year. Backup_YearWise_TableCreation copies every base table
' reachable through connectionString into a temporary Jet file, then copies that file to the
' target folder.
Option Strict Off
Option Explicit On
Imports System.DirectoryServices
Imports System.Data.OleDb
Friend Class YearFinanceListForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Theme colours are copied from the ColorMenu.Window1 palette in alignme and then used for
    ''' grid styling and selection colours.
    ''' </summary>
    Private colorMybaseBack As Color
    Private colorMybaseLabelFore As Color
    Private colorMybaseTextFore As Color
    Private colorMybaseSelectedBack As Color
    Private colorMybaseSelectedFore As Color
    Private ColorMybaseSelectedForeDGV As Color
    ''' <summary>
    ''' Compared with "gateway" when Escape is pressed and with "direct" when Enter is pressed, so
    ''' the caller must set it before showing the form.
    ''' </summary>
    Public meLoadAs As String
    ''' <summary>
    ''' Set after an Enter-driven structure update in mode F so that a second Enter does nothing,
    ''' and cleared again by F8 or F6.
    ''' </summary>
    Dim meUpdateData As Boolean

    ''' <summary>
    ''' Compared with the chosen id in direct mode, so that PbDesktop_Click runs only when the user
    ''' picks a year different from this one.
    ''' </summary>
    Public myOldId As String
    ''' <summary>
    ''' The title follows YearMenuChoice; any value other than A, B, C, D or F leaves the designer
    ''' text unchanged. alignme has to run before the grid is built, because the column widths are
    ''' read from the label widths it sets.
    ''' </summary>
    Private Sub FinanceYearFrom_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call alignme()
        YaerList_grid(compid)
        If CompanyModule.YearMenuChoice = "A" Then
            lblTitle.Text = " SELECT FINANCIAL YEAR"
        ElseIf CompanyModule.YearMenuChoice = "B" Then
            lblTitle.Text = " BACKUP"

        ElseIf CompanyModule.YearMenuChoice = "C" Then
            lblTitle.Text = " RESTORE"
        ElseIf CompanyModule.YearMenuChoice = "D" Then
            lblTitle.Text = " DELETE"


        ElseIf CompanyModule.YearMenuChoice = "F" Then
            lblTitle.Text = " DATA UPDATION"

        End If
    End Sub
    ''' <summary>
    ''' When focus leaves the grid, the selected row is shown with the form's back colour and blue
    ''' text, which looks unselected; DGV_Enter puts back the theme selection colours.
    ''' </summary>
    Private Sub DGV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
        DGV.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
    End Sub
    Private Sub DGV_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseSelectedBack
        DGV.DefaultCellStyle.SelectionForeColor = ColorSelectedFore
    End Sub
    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        ' KeyCode is stored in a Short, which Option Strict Off allows; 27 and 13 are the Escape
        ' and Enter key codes.
        Dim KeyAscii As Short = e.KeyCode
        If KeyAscii = 27 Then
            ' From the gateway, Escape returns to GateWayFrom through ShadowForm. Otherwise the
            ' main form was disabled while this list was open, so it is enabled, reloaded and
            ' given focus on its first button.
            If meLoadAs = "gateway" Then
                Me.Close()
                ShadowForm.Close()
                ShadowForm.Show()
                ShadowForm.ShadoAlign(GateWayFrom)
            Else
                Me.Close()
                mainform.Enabled = True
                Call loadframe()
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If
        ElseIf KeyAscii = 13 Then
            e.Handled = True
            ' These globals are set before any branch runs, so every mode works on the highlighted
            ' row.
            compid = DGV.Item("id", DGV.CurrentRow.Index).Value
            ' The cell holds the dd-MMM-yyyy text written by YaerList_grid, so this parses that
            ' text back to a date using the current culture.
            financialyearfrom = Convert.ToDateTime(DGV.Item("compfrom", DGV.CurrentRow.Index).Value)


            financialyearto = Convert.ToDateTime(DGV.Item("compto", DGV.CurrentRow.Index).Value)

            ' A database null is turned into an empty string so that regdt always holds text.
            If IsDBNull(DGV.Item("regdetail", DGV.CurrentRow.Index).Value) Then
                regdt = ""
            Else
                regdt = DGV.Item("regdetail", DGV.CurrentRow.Index).Value
            End If


            ' Direct mode skips the YearMenuChoice branches entirely: the year is switched,
            ' registration is checked, and the handler returns.
            If meLoadAs = "direct" Then
                If myOldId <> compid Then
                    mainform.PbDesktop_Click()
                End If
                Me.Close()
                mainform.Refresh()
                getcompYear()
                Call Registration()
                Exit Sub
            End If

            If CompanyModule.YearMenuChoice = "A" Then

                Me.Close()
                mainform.Refresh()
                getcompYear()
                Registration()

            ElseIf CompanyModule.YearMenuChoice = "B" Then
                compid = DGV.Item("id", DGV.CurrentRow.Index).Value
                Dim cn As New OleDbConnection
                cn.ConnectionString = connectionStringLogin
                cn.Open()
                ' The query is ordered by id and the loop overwrites backpath on every row, so the
                ' path from the highest-id row seeds the folder dialog.
                Dim x As String = "select * from company where type = 'YYYYY' order by id"
                Dim da = New OleDbDataAdapter(x, cn)
                Dim ds = New DataSet()
                da.Fill(ds, "company_table")
                cn.Close()
                For Each dr In ds.Tables("company_table").Rows
                    backpath = dr.Item("backpath").ToString()
                Next
                FolderBrowserDialog1.SelectedPath = backpath

                ' The result of the dialog is not checked. On cancel, SelectedPath keeps the
                ' seeded path, so the backup panel opens with that path either way.
                FolderBrowserDialog1.ShowDialog()
                panelShadow.Visible = True
                panelBackup.Visible = True
                txtPath.Text = FolderBrowserDialog1.SelectedPath
                backpath = txtPath.Text
                txtPath.Focus()

            ElseIf CompanyModule.YearMenuChoice = "C" Then
                ' Restore needs the user to pick a file; cancelling the dialog leaves before any
                ' panel is shown.
                compid = DGV.Item("id", DGV.CurrentRow.Index).Value
                Dim d = New OpenFileDialog()
                If d.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                panelShadow.Visible = True
                panelBackup.Visible = True
                txtPath.Text = d.FileName
                RestoreDatabse()

            ElseIf CompanyModule.YearMenuChoice = "D" Then

                Dim cn As New OleDbConnection
                cn.ConnectionString = connectionStringLogin
                cn.Open()
                compid = DGV.Item("id", DGV.CurrentRow.Index).Value
                ' Same lookup as the backup branch. Deleting reuses the backup panel, so the year
                ' is backed up first and is deleted only after Enter is pressed in txtPath.
                Dim Delx As String = "select * from company where type = 'YYYYY' order by id"
                Dim Delda = New OleDbDataAdapter(Delx, cn)
                Dim Ds = New DataSet()
                Delda.Fill(Ds, "company_table")
                cn.Close()
                For Each dr In Ds.Tables("company_table").Rows
                    backpath = dr.Item("backpath").ToString()
                Next
                FolderBrowserDialog1.SelectedPath = backpath
                FolderBrowserDialog1.ShowDialog()
                panelShadow.Visible = True
                panelBackup.Visible = True
                txtPath.Text = FolderBrowserDialog1.SelectedPath
                backpath = txtPath.Text
                txtPath.Focus()
            ElseIf CompanyModule.YearMenuChoice = "F" And meUpdateData = False Then
                Compdata()
                ' Company data and currency settings are reloaded for the newly chosen compid
                ' before any update routine runs against it.
                Setting = CaldaTro.Services.SettingsDataLoader.LoadSetups(connectionString)
                currencyFormat = Setting.CurrencyFormat
                currencyFormatRounded = Setting.CurrencyFormatRounded
                ' The list is disabled while IndexUpdateForm is shown over ShadowForm1, so no key
                ' reaches it until the update returns and the form is enabled again.
                Me.Enabled = False
                ShadowForm1.Close()
                ShadowForm1.Show()
                IndexUpdateForm.meLoadAs = "update"
                ShadowForm1.ShadoAlign(IndexUpdateForm)
                WavesSelfDoctor.Updation_All_Accounting_Functions(New WavesSelfDoctor.UpdationClass() With {.DoStructure = True, .DoAccounts = False, .DoInventory = False, .DoWithoutServer = False})
                meUpdateData = True
                IndexUpdateForm.Close()
                ShadowForm1.Close()
                Me.Enabled = True
                DGV.Focus()
            End If
        ElseIf e.KeyCode = Keys.F8 Then
            ' F8, in mode F only, runs structure verification for the highlighted row and then
            ' lets the next Enter update again.
            If CompanyModule.YearMenuChoice = "F" Then
                compid = DGV.Item("id", DGV.CurrentRow.Index).Value

                CompanyModule.Compdata()
                Setting = CaldaTro.Services.SettingsDataLoader.LoadSetups(connectionString)
                currencyFormat = Setting.CurrencyFormat
                currencyFormatRounded = Setting.CurrencyFormatRounded

                Me.Enabled = False
                ShadowForm1.Close()
                ShadowForm1.Show()
                IndexUpdateForm.meLoadAs = "structure"
                ShadowForm1.ShadoAlign(IndexUpdateForm)
                WavesSelfDoctor.Structure_Verification()

                meUpdateData = False
                IndexUpdateForm.Close()
                ShadowForm1.Close()
                Me.Enabled = True
                DGV.Focus()
            End If
        ElseIf e.KeyCode = Keys.F6 Then
            ' F6, in mode F only, runs AlterTablesFor_AutoId for the highlighted row. Its setup
            ' and teardown match the F8 branch.
            If CompanyModule.YearMenuChoice = "F" Then
                compid = DGV.Item("id", DGV.CurrentRow.Index).Value

                CompanyModule.Compdata()
                Setting = CaldaTro.Services.SettingsDataLoader.LoadSetups(connectionString)
                currencyFormat = Setting.CurrencyFormat
                currencyFormatRounded = Setting.CurrencyFormatRounded

                Me.Enabled = False
                ShadowForm1.Close()
                ShadowForm1.Show()
                IndexUpdateForm.meLoadAs = "structure"
                ShadowForm1.ShadoAlign(IndexUpdateForm)
                WavesSelfDoctor.AlterTablesFor_AutoId()
                meUpdateData = False
                IndexUpdateForm.Close()
                ShadowForm1.Close()
                Me.Enabled = True
                DGV.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The parameter is ByRef and hides the module-level compid. The grid's columns are added here,
    ''' so calling this twice on the same form would add duplicate columns.
    ''' </summary>
    Sub YaerList_grid(ByRef compid As String)

        Dim myGrid As DataGridView

        myGrid = Me.DGV
        myGrid.Width = Me.Width + 200
        myGrid.Height = Me.Height - 200
        myGrid.Left = 10
        myGrid.Top = Me.panelHeader.Top + Me.panelHeader.Height + 10
        myGrid.RowTemplate.Height = 28
        Try
            FormatDataGridView(Me.DGV, StyleGrid.Bold, colorMybaseBack, "Courier New", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 6)

            ' The alternating row colour is the base colour darkened by 10 per channel. For
            ' example, a base colour of (240,240,240) gives alternate rows of (230,230,230).
            Me.DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

            ' Every column is added with a blank header; the labels laid out by alignme act as the
            ' visible headings.
            DGV.Columns.Add("regdetail", "")
            DGV.Columns("regdetail").Width = 60
            DGV.Columns("regdetail").Visible = True
            DGV.Columns("regdetail").DisplayIndex = 0
            DGV.Columns("regdetail").DefaultCellStyle.ForeColor = Color.Red
            DGV.Columns("regdetail").DefaultCellStyle.SelectionForeColor = Color.Red

            DGV.Columns.Add("id", "")
            DGV.Columns("id").Width = lblCode.Width - 10
            DGV.Columns("id").Visible = True
            DGV.Columns("id").DisplayIndex = 1
            DGV.Columns("id").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


            DGV.Columns.Add("yearfrom", "")
            ' With Option Strict Off, the Double from the division is rounded into the Integer
            ' width. The two year columns share the period label's width, and lblPeriod is placed
            ' at lblCode.Left plus lblCode.Width.
            DGV.Columns("yearfrom").Width = lblPeriod.Width / 2
            DGV.Columns("yearfrom").Visible = True
            DGV.Columns("yearfrom").DisplayIndex = 2
            DGV.Columns("yearfrom").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGV.Columns.Add("yearto", "")
            DGV.Columns("yearto").Width = lblPeriod.Width / 2
            DGV.Columns("yearto").Visible = True
            DGV.Columns("yearto").DisplayIndex = 3
            DGV.Columns("yearto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGV.Columns.Add("compfrom", "")
            DGV.Columns("compfrom").Width = lblFrom.Width
            DGV.Columns("compfrom").Visible = True
            DGV.Columns("compfrom").DisplayIndex = 4
            DGV.Columns("compfrom").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


            DGV.Columns.Add("compto", "")
            DGV.Columns("compto").Width = lblTo.Width
            DGV.Columns("compto").Visible = True
            DGV.Columns("compto").DisplayIndex = 5
            DGV.Columns("compto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


            DGV.Columns.Add("upto", "")
            DGV.Columns("upto").Width = lblData.Width
            DGV.Columns("upto").Visible = True
            DGV.Columns("upto").DisplayIndex = 6
            DGV.Columns("upto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGV.Columns.Add("backdate", "")
            DGV.Columns("backdate").Width = lblBackup.Width
            DGV.Columns("backdate").Visible = True
            DGV.Columns("backdate").DisplayIndex = 7
            DGV.Columns("backdate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            Dim G_Str As String = String.Empty

            ' The id length chooses the match rule. For a five-character id such as "AB123", rows
            ' whose id starts with "AB" are kept. For any other length, such as "A23", rows whose
            ' first character is "A" and whose id is exactly three characters long are kept.
            If compid.Length = 5 Then
                G_Str = "type='ZZZZZYYYY' and SubString(id,1,2)='" & Mid(compid, 1, 2) & "'"
            Else
                G_Str = "type='ZZZZZYYYY' and SubString(id,1,1)='" & Mid(compid, 1, 1) & "' AND LEN(ID)=3"
            End If
            ' "0" means the user is not limited to one company; any other value also requires the
            ' first character of the id to match it.
            If UserPower.UserForSingleCompany <> "0" Then
                G_Str += " and substring(id,1,1)='" & UserPower.UserForSingleCompany & "' "
            End If
            ' "00" means no year restriction. Otherwise the two-character year code is matched at
            ' position 4 of five-character ids and at position 2 of other ids.
            If UserPower.UserForSingleCompanyYear <> "00" Then
                If compid.Length = 5 Then
                    G_Str += " and substring(id,4,2)='" & UserPower.UserForSingleCompanyYear & "' "
                Else
                    G_Str += " and substring(id,2,2)='" & UserPower.UserForSingleCompanyYear & "' "
                End If
            End If
            ' The rows come back sorted by id, so the last grid row has the highest id.
            Dim foundrows() As DataRow = CompDT.Select(G_Str, "id")
            Dim rwe As DataRow
            For Each rwe In foundrows
                DGV.Rows.Add()
                With myGrid.Rows(myGrid.Rows.Count - 1)
                    .Cells("regdetail").Value = rwe("regdetail")

                    .Cells("id").Value = rwe("id")
                    ' Dates in CompDT are parsed with DateCulture. Only the year goes into the
                    ' year columns, while the full dates are stored as dd-MMM-yyyy text, which the
                    ' key handlers parse back.
                    .Cells("yearfrom").Value = Year(Convert.ToDateTime(rwe("compfrom"), DateCulture))
                    .Cells("yearto").Value = Year(Convert.ToDateTime(rwe("compto"), DateCulture))
                    .Cells("compfrom").Value = Convert.ToDateTime(rwe("compfrom"), DateCulture).ToString("dd-MMM-yyyy")
                    .Cells("compto").Value = Convert.ToDateTime(rwe("compto"), DateCulture).ToString("dd-MMM-yyyy")
                    .Cells("upto").Value = ""
                    ' backdate is parsed without DateCulture and shown as dd-MM-yyyy; a null value
                    ' shows as blank.
                    If Not IsDBNull(rwe("backdate")) Then
                        .Cells("backdate").Value = Format(Convert.ToDateTime(rwe("backdate")), "dd-MM-yyyy")

                    Else
                        .Cells("backdate").Value = ""
                    End If
                End With
            Next

            ' The highest-id year is selected at the start. If no rows match, Rows(-1) throws and
            ' the Catch below shows the exception text.
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("id")


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Picks up the Window1 palette, then stretches the form over the main area.
    ''' </summary>
    Private Sub alignme()
        Load_Color_From_ColorMenu(ColorMenu.Window1)
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        Me.BackColor = Me.colorMybaseBack
        Me.Height = 450
        Me.Width = 966
        Me.Top = (mainheight2 - Me.Height) / 2
        Me.Left = ((mainwidth - Me.Width) - 15) / 2


        ' These assignments replace the centred 966×450 geometry set just above, so the form
        ' finally covers mainwidth by mainheight2-1 from the top left.
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        Me.Top = 0
        Me.Left = 0
        Dim width1 As Integer

        Me.lblCompname.Width = Me.Width
        ' Ampersands are doubled because a Label treats a single & as a mnemonic marker and would
        ' hide it.
        Me.lblCompname.Text = Replace(CompanyModule.compname, "&", "&&")
        Me.lblCompAdd.Width = Me.Width
        Me.lblCompAdd.Text = CompanyModule.companyadd & vbCrLf & CompanyModule.companyAdd1 & vbCrLf & CompanyModule.companyAdd2

        Me.panelHeader.Width = Me.Width

        ' The width beyond 1000 pixels is shared equally among the six header labels. For example,
        ' a width of 1366 adds 61 pixels to each label; a width under 1000 makes the value
        ' negative and shrinks them.
        width1 = (Me.Width - 1000) / 6
        Me.lblCode.Width = Me.lblCode.Width + width1
        Me.lblPeriod.Width = Me.lblPeriod.Width + width1
        Me.lblFrom.Width = Me.lblFrom.Width + width1
        Me.lblTo.Width = Me.lblTo.Width + width1
        Me.lblData.Width = Me.lblData.Width + width1
        Me.lblBackup.Width = Me.lblBackup.Width + width1

        ' Labels are placed end to end from x=60, each starting where the previous one ends. This
        ' keeps them in line with the grid columns, whose widths are copied from these labels.
        Me.lblCode.Left = 60

        Me.lblPeriod.Left = Me.lblCode.Left + Me.lblCode.Width
        Me.lblFrom.Left = Me.lblPeriod.Left + Me.lblPeriod.Width
        Me.lblTo.Left = Me.lblFrom.Left + Me.lblFrom.Width
        Me.lblData.Left = Me.lblTo.Left + Me.lblTo.Width
        Me.lblBackup.Left = Me.lblData.Left + Me.lblData.Width

        Me.panelCode.Top = Me.panelHeader.Top
        Me.panelPeriod.Top = Me.panelHeader.Top
        Me.panelFrom.Top = Me.panelHeader.Top
        Me.panelTo.Top = Me.panelHeader.Top
        Me.panelData.Top = Me.panelHeader.Top

        Me.panelCode.Height = Me.Height
        Me.panelPeriod.Height = Me.Height
        Me.panelFrom.Height = Me.Height
        Me.panelTo.Height = Me.Height
        Me.panelData.Height = Me.Height

        ' Each panel starts at the left edge of the next label and runs the full form height, so
        ' it sits on a boundary between columns.
        Me.panelCode.Left = Me.lblPeriod.Left
        Me.panelPeriod.Left = Me.lblFrom.Left
        Me.panelFrom.Left = Me.lblTo.Left
        Me.panelTo.Left = Me.lblData.Left
        Me.panelData.Left = Me.lblBackup.Left

        ' The backup panel is centred and hidden; panelShadow sits 15 pixels lower and to the
        ' right of it, and both are shown together by the backup, delete and restore paths.
        panelBackup.Left = (Me.Width - panelBackup.Width) / 2
        panelBackup.Top = (Me.Height - panelBackup.Height) / 2
        panelBackup.Visible = False

        panelShadow.Left = panelBackup.Left + 15
        panelShadow.Top = panelBackup.Top + 15
        panelShadow.Visible = False

    End Sub
    ''' <summary>
    ''' Enter confirms the path in txtPath and runs the backup; Escape only closes the panel.
    ''' </summary>
    Private Sub txtPath_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPath.KeyDown
        If e.KeyCode = Keys.Enter Then
            panelShadow.Visible = False
            panelBackup.Visible = False
            If DataFrom = "server" Then
                ' The time stamp uses underscores instead of colons so the text can be used as a
                ' file name. A server backup gets a .bak name that includes the server database
                ' name; a local backup gets a .wvs name.
                filenameforbackup = ServerDataBase & "_hms_" & compid & "_" & Format(Now, "dd-MMM-yyyy_HH_mm_ss") & ".bak"
            Else
                filenameforbackup = "Hms_" & compid & "_" & Format(Now, "dd-MMM-yyyy_HH_mm_ss") & ".wvs"
            End If
            ' The wait forms are closed before being shown again, so repeated backups never stack
            ' a second copy.
            WaitShadow.Close()
            pleasewaitform.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            WaitShadow.Refresh()
            pleasewaitform.lblMsg1.Text = "Taking Backup for"
            Me.Refresh()
            ' The wait message shows the span as start year-end year, taken from the highlighted
            ' row's date text.
            pleasewaitform.lblMsg2.Text = Year(Convert.ToDateTime(DGV.Item("compfrom", DGV.CurrentRow.Index).Value)) & "-" & Year(Convert.ToDateTime(DGV.Item("compto", DGV.CurrentRow.Index).Value))
            pleasewaitform.Refresh()
            WaitShadow.Refresh()
            Me.Refresh()
            If DataFrom = "server" Then
                BackupSqlDatabase(filenameforbackup, txtPath.Text, DGV.Item("id", DGV.CurrentRow.Index).Value)
            Else
                Backup_YearWise(txtPath.Text, filenameforbackup, DGV.Item("id", DGV.CurrentRow.Index).Value, Convert.ToDateTime(DGV.Item("compfrom", DGV.CurrentRow.Index).Value), Convert.ToDateTime(DGV.Item("compto", DGV.CurrentRow.Index).Value))
            End If
            Dim cnl As New OleDbConnection
            cnl.ConnectionString = connectionStringLogin
            cnl.Open()
            ' The statement has no id condition, so every company row with that type value gets
            ' today's date, not only the year just backed up.
            Dim strupdate88 As String = "UPDATE COMPANY SET backdate=? where type='YYYYY'"
            Dim cmdupdate88 As New OleDbCommand(strupdate88, cnl)
            cmdupdate88.Parameters.AddWithValue("@A", Today.Date)
            cmdupdate88.ExecuteNonQuery()
            cnl.Close()
            WaitShadow.Close()
            pleasewaitform.Close()

            ' In delete mode, the year is deleted only after its backup call has returned, and the
            ' user is then sent back to GateWayFrom instead of the list.
            If CompanyModule.YearMenuChoice = "D" Then
                Call DelFinancialYear()


                Me.Close()
                ShadowForm.Close()
                ShadowForm.Show()
                ShadowForm.ShadoAlign(GateWayFrom)
            Else

                MsgBox("Backup Complete")
                panelShadow.Visible = False
                panelBackup.Visible = False
                DGV.Enabled = True
                DGV.Focus()
            End If
        End If

        If e.KeyCode = Keys.Escape Then
            panelShadow.Visible = False
            panelBackup.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Creates a Jet copy of every base table reachable through connectionString. The copy is built
    ''' in a randomly named temp .mdb first, then copied to path\flName.wvs, so a half-written file
    ''' never sits in the target folder.
    ''' </summary>
    Public Sub Backup_YearWise_TableCreation(ByVal path As String, ByVal flName As String, ByVal compCode As String)

        Dim str As String = ""
        Dim backupType As String = ""
        Dim bakText As String = String.Empty
        Dim bakDate As String = String.Empty
        ' The three type strings chosen here are used in the CREATE TABLE statements below. Server
        ' data maps to float, nvarchar(250) and datetime; local data maps to double, text(255) and
        ' date.
        If DataFrom = "server" Then
            backupType = "float"
        Else
            backupType = "double"
        End If
        If DataFrom = "server" Then
            bakText = "nvarchar(250)"
        Else
            bakText = "text(255)"
        End If
        If DataFrom = "server" Then
            bakDate = "datetime"
        Else
            bakDate = "date"
        End If
        Dim chg As String = ""
        If DataFrom = "server" Then
            chg = "N"
        End If


        Dim rn As Random = New Random()
        ' The random number only makes the temp file name unlikely to clash with a leftover file
        ' from an earlier run.
        Dim flName1 As String = My.Application.Info.DirectoryPath & "\Temp\" & rn.Next() & ".mdb"
        Dim flName2 As String = path & "\" & flName & ".wvs"
        Dim usedtb As String = String.Empty

        Try
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            ' The file shipped as blk.dll is copied to the temp name and then opened as the Jet
            ' database that receives the tables.
            FileSystemObject.copyfile(My.Application.Info.DirectoryPath & "\blk.dll", flName1)
            Try
                ' An existing backup with the same name is removed first, and a failure there is
                ' ignored. The later copyfile still writes over the target.
                If System.IO.File.Exists(flName2) Then
                    FileSystemObject = CreateObject("Scripting.FileSystemObject")
                    FileSystemObject.deletefile(flName2, True)
                End If
            Catch ex As Exception
            End Try
            Dim cn As New OleDbConnection
            ' Share Exclusive is required by the ALTER DATABASE PASSWORD statement that runs at
            ' the end.
            cn.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & flName1 & ";Persist Security Info=False;Mode=Share Exclusive;"
            cn.Open()

            'Create table as same as server in new db
            Dim cmd As New OleDbCommand
            Dim da As New OleDbDataAdapter
            Dim dt As New DataTable


            Call Compdata()

            Dim tableC As String = String.Empty
            Dim col As String = String.Empty
            Dim val As String = String.Empty


            pleasewaitform.Close()
            WaitShadow.Close()
            ShadowForm1.Close()
            ShadowForm1.Show()
            IndexUpdateForm.meLoadAs = "backup"
            ShadowForm1.ShadoAlign(IndexUpdateForm)
            IndexUpdateForm.Show()
            IndexUpdateForm.panelIndex.Visible = True
            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New System.Drawing.Font("courier New", 10, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "TASK      : Creating Backup File"
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()
            IndexUpdateForm.lblTop.Text = "TASK      : Creating Backup File" & vbCrLf & "File Name : " & EncryptDecrypt.EncryptData(usedtb) & vbCrLf & "Data Year : " & DGV.Item("compfrom", DGV.CurrentRow.Index).Value & " To " & DGV.Item("compto", DGV.CurrentRow.Index).Value

            Dim cnserver As New OleDbConnection
            cnserver.ConnectionString = connectionString
            cnserver.Open()
            Dim tb2 As New DataTable
            ' GetSchema("Tables") lists tables and other objects; only entries whose table_type is
            ' TABLE are copied.
            tb2 = cnserver.GetSchema("Tables")
            For n As Integer = 0 To tb2.Rows.Count - 1
                Dim dr As DataRow = tb2.Rows(n)
                IndexUpdateForm.lblTop.Text = "TASK      : Creating Backup File" & vbCrLf & "File Name : " & EncryptDecrypt.EncryptData(dr("table_name")) & vbCrLf & "Data Year : " & DGV.Item("compfrom", DGV.CurrentRow.Index).Value & " To " & DGV.Item("compto", DGV.CurrentRow.Index).Value
                If dr("table_type") = "TABLE" Then


                    'fill table from server to dt
                    cmd = New OleDbCommand
                    cmd.Connection = cnserver
                    cmd.CommandText = "SELECT * from " & dr("table_name") & " "
                    da = New OleDbDataAdapter(cmd)
                    dt = New DataTable
                    da.Fill(dt)
                    ' The bar's maximum is the row count of the current table, so progress
                    ' restarts for each table.
                    IndexUpdateForm.ProgressBar1.Maximum = dt.Rows.Count
                    IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt.Rows.Count
                    IndexUpdateForm.Refresh()
                    tableC = "create table " & dr("table_name") & "("
                    col = ""
                    val = ""

                    ' Each column adds one name and one ? placeholder. String maps to the text
                    ' type, Double or Integer to the numeric type, DateTime to the date type, and
                    ' any other type falls back to text. For example, columns id String, amt
                    ' Double and dt DateTime on local data give create table T([id]
                    ' text(255),[amt] double,[dt] date) and values(?,?,?).
                    For Each column As DataColumn In dt.Columns
                        col += "[" & column.ColumnName & "],"
                        val += "?" & ","
                        tableC += "[" & column.ColumnName & "]"
                        If column.DataType = GetType(String) Then
                            tableC += " " & bakText & ","
                        ElseIf column.DataType = GetType(Double) Or column.DataType = GetType(Integer) Then
                            tableC += " " & backupType & ","
                        ElseIf column.DataType = GetType(DateTime) Then
                            tableC += " " & bakDate & ","
                        Else
                            tableC += " " & bakText & ","
                        End If
                    Next
                    ' The trailing comma is cut from each list, and the table definition is closed
                    ' with a parenthesis.
                    col = Mid(col, 1, Len(col) - 1)
                    val = Mid(val, 1, Len(val) - 1)

                    tableC = Mid(tableC, 1, Len(tableC) - 1) & ")"

                    cmd = New OleDbCommand
                    cmd.Connection = cn
                    cmd.CommandText = tableC
                    cmd.ExecuteNonQuery()

                    'INSERT DATA INTO NEW TABLE FROM dt

                    If dt.Rows.Count > 0 Then

                        cmd = New OleDbCommand
                        cmd.Connection = cn
                        ' OleDb binds ? placeholders by position, so parameters are added in
                        ' dt.Columns order, the same order used for the column list; the @ names
                        ' are not used for matching.
                        cmd.CommandText = "insert into " & dr("table_name") & "(" & col & ") values(" & val & ")"
                        For rowIndex As Integer = 0 To dt.Rows.Count - 1
                            Dim drom As DataRow = dt.Rows(rowIndex)
                            cmd.Parameters.Clear()
                            For Each column As DataColumn In dt.Columns
                                cmd.Parameters.AddWithValue("@" & column.ColumnName, (drom(column.ColumnName)))
                            Next


                            Try
                                cmd.ExecuteNonQuery()
                            Catch ex As Exception
                                MsgBox(ex.ToString)
                                Exit For
                            End Try
                            ' rowIndex starts at 0, so the bar peaks at count-1. For 400 rows, the
                            ' last row shows 399/400, which rounds to 100 %.
                            IndexUpdateForm.ProgressBar1.Value = rowIndex
                            IndexUpdateForm.lblCentre.Text = Math.Round(rowIndex / IndexUpdateForm.ProgressBar1.Maximum * 100) & " %"
                            IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & rowIndex
                            IndexUpdateForm.Refresh()
                        Next
                    End If

                End If
            Next
            cnserver.Close()


            cmd = New OleDbCommand
            cmd.Connection = cn
            ' This sets a password on the temp Jet file before it is copied, so the .wvs file
            ' opens only with that password.
            cmd.CommandText = "alter database password " & "[YOUR_BACKUP_DB_PASSWORD]" & "[]"
            cmd.ExecuteNonQuery()
            cn.Dispose()
            cn.Close()

            ' The finished temp file is copied to the destination and the temp file is then
            ' deleted. If that deletion fails, the progress forms are closed early.
            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.copyfile(flName1, flName2)
            Try
                If System.IO.File.Exists(flName1) Then
                    FileSystemObject = CreateObject("Scripting.FileSystemObject")
                    FileSystemObject.deletefile(flName1, True)
                End If
            Catch ex As Exception
                IndexUpdateForm.Close()
                ShadowForm1.Close()
            End Try

            ' Exit Sub inside the Try still runs the Finally block, which closes the progress
            ' forms and enables the grid again on success and on failure.
            Exit Sub
        Catch ex As Exception
            ' Any failure reports a fixed location and detail through ErrorInfoForm instead of the
            ' exception text.
            ErrorInfoForm.lblLineNo.Text = "1"
            ErrorInfoForm.lblOnPage.Text = "Backup Creation"
            ErrorInfoForm.lblDetail.Text = "Backup"
            ErrorInfoForm.ShowDialog()
            Exit Sub
        Finally
            pleasewaitform.Close()
            IndexUpdateForm.Close()
            ShadowForm1.Close()
            DGV.Enabled = True
            DGV.Focus()
        End Try

    End Sub

    ''' <summary>
    ''' Backs up the SQL Server database named from ServerDataBase, _HMS_ and the current compid to
    ''' the given disk path. SET NOCOUNT ON is sent first on the same connection so that it applies
    ''' to the session.
    ''' </summary>
    Sub tempbackup(ByVal path As String)
        Dim cnstr As String = "Data Source=" & ServerPath & ";Initial Catalog=" & ServerDataBase & "_hms_" & compid & ";uid=" & ServerUserId & ";password=" & ServerUserPass
        Dim cnn As New SqlClient.SqlConnection
        cnn.ConnectionString = cnstr
        cnn.Open()
        Dim cmd2 As New SqlClient.SqlCommand
        cmd2.Connection = cnn

        cmd2.CommandText = "SET NOCOUNT ON;"
        cmd2.ExecuteNonQuery()
        cmd2.CommandText = "BACKUP DATABASE @dbName TO DISK = @path"
        cmd2.Parameters.AddWithValue("@dbName", ServerDataBase & "_HMS_" & compid)
        cmd2.Parameters.AddWithValue("@path", path)
        ' A timeout of 0 removes the command time limit, so a long backup is not cut off.
        cmd2.CommandTimeout = 0

        cmd2.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Shows the wait form, restores the file chosen in the open dialog into the highlighted year,
    ''' then puts back the grid focus.
    ''' </summary>
    Private Sub RestoreDatabse()
        panelShadow.Visible = False
        panelBackup.Visible = False
        WaitShadow.Close()
        pleasewaitform.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.lblMsg1.Text = "Restoring Backup for"
        Me.Refresh()
        pleasewaitform.lblMsg2.Text = Year(Convert.ToDateTime(DGV.Item("compfrom", DGV.CurrentRow.Index).Value)) & "-" & Year(Convert.ToDateTime(DGV.Item("compto", DGV.CurrentRow.Index).Value))
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()
        ' restored starts True and the server path never changes it, so a server restore always
        ' ends with the completion message.
        Dim restored As Boolean = True
        If DataFrom = "server" Then

            RestoreSqlDatabase(filenameforbackup, txtPath.Text, DGV.Item("id", DGV.CurrentRow.Index).Value)
        Else
            ' For local data, the result returned by Restore_YearWise decides whether the
            ' completion message is shown.
            restored = Restore_YearWise(txtPath.Text, DGV.Item("id", DGV.CurrentRow.Index).Value)
        End If

        WaitShadow.Close()
        pleasewaitform.Close()
        ' A local restore that failed has shown its error instead.
        If restored Then MsgBox("Restore Complete")
        panelShadow.Visible = False
        panelBackup.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub
End Class
