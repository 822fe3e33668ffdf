' Creates or edits one row of the login table, either a user or a group, chosen by meLoadAs ("new"
' or "edit") and MyUserType ("user" or "group"), which the caller sets before the form loads. On
' load the form sets its title and colours, and for groups it collapses the password, designation,
' mobile and senior rows. load_User then reads the whole login table into dtL and fills the senior
' and group combos, and in edit mode it preselects the stored values. Save shows a wait form and
' calls New_User or Edit_User. Each one resolves the group and senior ids from dtL by name, copies
' the chosen group's powers into a PowersTableClass and passes it, with a UserClass, to the create
' or update routine. It then refreshes the user list and closes. The paint helpers clip the form
' and MainTable to rounded regions.
Imports System.CodeDom
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.IO

Public Class NewUserForm
    ''' <summary>
    ''' Compared with "new", "edit" and "change". It picks the load layout, the save routine, the
    ''' duplicate-name query and which opener btnQuit_Click re-enables.
    ''' </summary>
    Public meLoadAs As String
    ''' <summary>
    ''' Record id being edited. It is concatenated straight into DataTable filters and SQL text, so
    ''' 7 becomes "id=7". It is also reused as the group's own TypeId when a group is edited.
    ''' </summary>
    Public myUserId As Double
    Public myUserName As String
    Public myUserPass As String
    Public myUserDesig As String
    Public myUserMobile As String
    ''' <summary>
    ''' Name a caller may pass in to preselect the senior combo. When it is empty, the first user in
    ''' name order is selected instead.
    ''' </summary>
    Public KeyPressUserFromList As String = String.Empty
    ''' <summary>
    ''' Anything other than "group" takes the user layout in Load. The save-button handlers react
    ''' only to the exact values "group" and "user".
    ''' </summary>
    Public MyUserType As String = String.Empty
    ''' <summary>
    ''' Snapshot of every login row taken in load_User. New_User and Edit_User later take the next
    ''' id and the group and senior ids from this snapshot, not from a fresh query.
    ''' </summary>
    Dim dtL As New DataTable
    ''' <summary>
    ''' Corner radius shared by the form's rounded region and the corner paths. MainTable uses it
    ''' minus half the border width.
    ''' </summary>
    Dim borderRadius As Integer = 20
    Dim borderSize As Integer = 3
    Dim borderColor As Color = Color.RoyalBlue

    ' Save closes the form while it is disabled; Mono's Form ignores WM_CLOSE then (.NET closes it),
    ' so the form is enabled again as its close message arrives, as the shadow forms are.
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H10 Then Enabled = True ' WM_CLOSE
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Each instance becomes an MDI child of MainMdi as soon as it is built, before Load runs, and
    ''' mainform is shown at the same time.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' The size is set before any layout change, so the group branch can shrink the height and the
    ''' centring code uses the final size.
    ''' </summary>
    Private Sub NewUserForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Width = 510
        Me.Height = 510
        ' In edit mode the fields are filled from the public my* fields. Those assignments fire
        ' the TextChanged handlers, which set btnSave.Enabled for the record type.
        If meLoadAs = "edit" Then
            If MyUserType = "group" Then
                lblTitle.Text = "Edit Group: " & myUserName
                lblTitle.BackColor = Color.DarkTurquoise
                TableLayoutPanel1.BackColor = Color.DarkTurquoise


            Else
                lblTitle.Text = "Edit User: " & myUserName
                lblTitle.BackColor = Color.DodgerBlue
                TableLayoutPanel1.BackColor = Color.DodgerBlue
            End If

            txtName.Text = myUserName


            ' Setting both password boxes fires their TextChanged handlers in turn. Once txtRePass
            ' matches, a user whose name and password are not blank leaves btnSave enabled.
            txtPassword.Text = myUserPass
            txtRePass.Text = myUserPass
            TxtDesig.Text = myUserDesig
            TxtMobile.Text = myUserMobile


        Else
            If MyUserType = "group" Then
                lblTitle.Text = "New Group"
                lblTitle.BackColor = Color.DarkTurquoise
                TableLayoutPanel1.BackColor = Color.DarkTurquoise
            Else
                lblTitle.Text = "New User"
                lblTitle.BackColor = Color.DodgerBlue
                TableLayoutPanel1.BackColor = Color.DodgerBlue
            End If

            ' A new record starts with Save disabled. Only the TextChanged handlers enable it,
            ' once the name (for groups) or the name and matching passwords (for users) are filled
            ' in.
            btnSave.Enabled = False

        End If

        ' For groups, the row label changes to "Copy from Group": the group picked there supplies
        ' the powers copied in New_User and Edit_User.
        If MyUserType = "group" Then
            Label14.Text = "Copy from Group"
            Label3.Text = "Group Name"

            ' Table rows 3 to 7 are collapsed to zero absolute height and their controls hidden,
            ' so the layout closes up and the form fits the 300-pixel height set below.
            MainTable.RowStyles(3).SizeType = SizeType.Absolute
            MainTable.RowStyles(3).Height = 0
            txtPassword.Visible = False

            MainTable.RowStyles(4).SizeType = SizeType.Absolute
            MainTable.RowStyles(4).Height = 0
            txtRePass.Visible = False

            MainTable.RowStyles(5).SizeType = SizeType.Absolute
            MainTable.RowStyles(5).Height = 0
            TxtDesig.Visible = False

            MainTable.RowStyles(6).SizeType = SizeType.Absolute
            MainTable.RowStyles(6).Height = 0
            TxtMobile.Visible = False

            MainTable.RowStyles(7).SizeType = SizeType.Absolute
            MainTable.RowStyles(7).Height = 0
            CmbSenior.Visible = False

            Me.Height = 300

        End If
        ' Centres the form in the host area. For example, mainwidth 1366 and width 510 give Left =
        ' 428.
        Me.Left = CInt((Module1.mainwidth - Me.Width) / 2)
        Me.Top = (mainheight2 - Me.Height) / 2
        ' Called last, so its edit branch overwrites TxtDesig from the stored row after the Load
        ' branch set it from myUserDesig.
        load_User()
    End Sub

    ''' <summary>
    ''' Fills dtL and both combos from one query. The edit branch then maps the stored typeId and
    ''' senior ids back to names through the same table.
    ''' </summary>
    Sub load_User()
        Dim con As New OleDb.OleDbConnection
        con.ConnectionString = connectionStringLogin
        ' The connection opens before Try, so Finally closes it only once the open has succeeded.
        con.Open()
        Try
        Dim quer = "select * from login order by name"
        Dim da As New OleDb.OleDbDataAdapter(quer, con)
        dtL = New DataTable
        da.Fill(dtL)
        If dtL.Rows.Count > 0 Then
            ' Only rows with usertype 'user' can be seniors, and only rows with usertype 'group'
            ' go into the group combo, each sorted by name.
            Dim foundRows As DataRow() = dtL.Select("usertype='user'", "name")
            For Each row As DataRow In foundRows
                CmbSenior.Items.Add(row("name"))
            Next
            ' A passed-in name is written as text. If it matches a list item, that item becomes
            ' selected.
            If KeyPressUserFromList.Length > 0 Then
                CmbSenior.Text = KeyPressUserFromList
            Else
                CmbSenior.SelectedIndex = 0
            End If


            Dim foundgroups As DataRow() = dtL.Select("usertype='group'", "name")
            For Each row As DataRow In foundgroups
                CmbGroup.Items.Add(row("name"))
            Next
            ' Guarded by the item count, so an empty group list leaves the combo unselected.
            If CmbGroup.Items.Count > 0 Then CmbGroup.SelectedIndex = 0

            If meLoadAs = "edit" Then
                ' Matches the record by id. Its typeId and senior columns hold ids, which are
                ' turned back into names by looking them up in dtL again.
                Dim foundUser As DataRow() = dtL.Select("id=" & myUserId, "name")
                For Each row As DataRow In foundUser
                    ' Concatenating with String.Empty turns a DBNull column into "", so an empty
                    ' designation shows as blank.
                    TxtDesig.Text = row("desig") & String.Empty
                    ' A blank typeId or senior skips its lookup, and the combo keeps its default
                    ' selection from above.
                    If Trim(row("typeId") & String.Empty).Length > 0 Then
                        Dim foundtypeid As DataRow() = dtL.Select("id=" & row("typeId"), "name")
                        For Each vagroup As DataRow In foundtypeid
                            CmbGroup.Text = vagroup("name")
                        Next
                    End If
                    If Trim(row("senior") & String.Empty).Length > 0 Then
                        Dim foundsenior As DataRow() = dtL.Select("id=" & row("senior"), "name")
                        For Each vasenior As DataRow In foundsenior
                            CmbSenior.Text = vasenior("name")
                        Next
                    End If
                Next
            End If

        End If

        Finally
            con.Close()
        End Try

    End Sub

    ''' <summary>
    ''' One handler highlights whichever text box gets focus. The late-bound sender calls depend on
    ''' Option Strict being off.
    ''' </summary>
    Private Sub txtName_Enter(sender As Object, e As System.EventArgs) Handles txtName.Enter, txtRePass.Enter, txtPassword.Enter, TxtMobile.Enter, TxtDesig.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtName_Leave(sender As Object, e As System.EventArgs) Handles txtName.Leave, txtRePass.Leave, txtPassword.Leave, TxtMobile.Leave, TxtDesig.Leave
        sender.BackColor = Color.Ivory
        sender.ForeColor = Color.Blue
        ' Only leaving the name box runs the duplicate check. In edit mode the record's own id is
        ' excluded, so keeping an unchanged name is not reported.
        If sender.name = "txtName" Then
            Dim quer As String = String.Empty

            If meLoadAs = "new" Then
                quer = "select name from login where name=? " & "order by id desc"
            ElseIf meLoadAs = "edit" Then
                ' A meLoadAs value other than "new" or "edit" leaves quer empty.
                quer = "select name from login where name=? and id<>" & myUserId & " " & "order by id desc"
            End If

            Dim con As New OleDb.OleDbConnection
            con.ConnectionString = connectionStringLogin
            con.Open()
            Dim da As New OleDb.OleDbDataAdapter(quer, con)
            ' OleDb binds parameters by position, so this value fills the single "?" in the name
            ' test.
            da.SelectCommand.Parameters.AddWithValue("?", txtName.Text)
            Dim ds As New DataSet
            da.Fill(ds, "user")
            con.Close()
            ' Clearing the name on a duplicate also fires txtName_TextChanged. For groups that
            ' disables Save again until a new name is typed.
            If ds.Tables("user").Rows.Count > 0 Then
                MsgBox("User Name allready exist Please Create Diffrent")
                Me.txtName.Text = ""
                Me.txtName.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keyboard navigation for the text boxes. Escape runs the quit path, Up moves to the previous
    ''' control unless TabIndex is 0, and Enter acts as Tab.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown, txtRePass.KeyDown, txtPassword.KeyDown, TxtMobile.KeyDown, TxtDesig.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            btnQuit_Click(btnQuit, New EventArgs)
            Exit Sub
        End If
        If e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            SendKeys.Send("+{Tab}")
            Exit Sub
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            SendKeys.Send("{Tab}")
        End If

    End Sub

    Private Sub btnSave_Enter(sender As Object, e As System.EventArgs) Handles btnQuit.Enter, btnSave.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnSave_Leave(sender As Object, e As System.EventArgs) Handles btnQuit.Leave, btnSave.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Restores whichever window opened the form. "change" returns to mainform and reloads it
    ''' through loadframe, while "new" and "edit" both re-enable the user list and its grid.
    ''' </summary>
    Private Sub btnQuit_Click(sender As System.Object, e As System.EventArgs) Handles btnQuit.Click, BtnClose.Click
        ShadowPopUpForm.Close()


        If meLoadAs = "change" Then
            mainform.Enabled = True
            loadframe()
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        ElseIf meLoadAs = "new" Then
            userlistform.Enabled = True
            userlistform.DGV.Enabled = True
            userlistform.DGV.Focus()
        ElseIf meLoadAs = "edit" Then
            userlistform.Enabled = True
            userlistform.DGV.Enabled = True
            userlistform.DGV.Focus()
        End If
        Me.Close()

    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        ' The form stays disabled during the save. New_User and Edit_User re-enable it only on
        ' their validation-failure paths, and on success they close it while it is still disabled.
        Me.Enabled = False


        ' The wait form is closed and relabelled before WaitShadow is shown and aligned to it.
        ' Refresh paints the message before the blocking database work starts. The same label text
        ' is used in edit mode.
        pleasewaitform.Close()
        pleasewaitform.lblMsg1.Text = "Creating New User"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()


        If meLoadAs = "new" Then
            New_User()
        ElseIf meLoadAs = "edit" Then
            Edit_User()
        End If
        ' Runs after either save routine returns, so the wait forms close on the success path and
        ' on the validation-failure path.
        pleasewaitform.Close()
        WaitShadow.Close()

    End Sub

    ''' <summary>
    ''' Builds a new login record plus copies of the chosen group's powers and button paths. It
    ''' checks only that the name is not blank; password matching is enforced beforehand by the
    ''' TextChanged handlers that enable Save.
    ''' </summary>
    Sub New_User()
        If txtName.Text.Length > 0 Then
            Dim bech As Double = 0
            ' Stays 1 when dtL is empty, so the first record gets id 1.
            Dim nextid As Integer = 1
            Dim soft As String = "WAVES"
            Dim con As New OleDb.OleDbConnection
            con.ConnectionString = connectionStringLogin
            con.Open()
            Dim quer = "select top 1 id,soft from login order by id desc"
            Dim da As New OleDb.OleDbDataAdapter(quer, con)
            Dim groupid As Double = 0
            Dim seniorid As Double = 0
            If dtL.Rows.Count > 0 Then
                ' Rows sorted by id descending. The loop reads only the first row and exits, so
                ' nextid is the highest id plus one: with a maximum id of 41, nextid becomes 42.
                Dim foundRows As DataRow() = dtL.Select("", "id desc")
                Dim row As DataRow
                Dim i As Integer = 0
                While i < foundRows.Length
                    row = foundRows(i)
                    nextid = Val(row("id") & String.Empty) + 1
                    Exit While
                End While

                ' Doubling apostrophes keeps the name inside the quoted filter literal, so O'Neil
                ' becomes 'O''Neil'. If several rows share a name, the loop leaves the id of the
                ' last row in id-descending order, the lowest one.
                Dim foundgroup As DataRow() = dtL.Select("usertype='group' and name='" & Replace(CmbGroup.Text, "'", "''") & "' ", "id desc")
                For Each vagroup As DataRow In foundgroup
                    groupid = Val(vagroup("id") & String.Empty)
                Next
                Dim foundsenior As DataRow() = dtL.Select("usertype='user' and name='" & Replace(CmbSenior.Text, "'", "''") & "' ", "id desc")

                For Each vasenior As DataRow In foundsenior
                    seniorid = Val(vasenior("id") & String.Empty)
                Next
            End If

            Dim newuser As New UserModels.UserClass
            With newuser
                .Id = nextid
                .Soft = soft
                .Name = txtName.Text
                .Pass = EncryptData(txtPassword.Text)
                .Usertype = MyUserType
                .Desig = TxtDesig.Text
                .Mobile = TxtMobile.Text
                ' A new group gets senior 0 and its own new id as TypeId. A user gets the ids
                ' resolved from the two combos, or 0 where a name matched nothing.
                If MyUserType = "group" Then
                    .Senior = 0
                    .TypeId = nextid
                Else
                    .Senior = seniorid
                    .TypeId = groupid
                End If

            End With

            Dim cpPwr As New UserModels.PowersTableClass

            ' Powers are copied from the group chosen in CmbGroup, for groups as well as users.
            ' groupid is 0 when no group name matched.
            quer = "select * from powers where userid=" & groupid
            Dim dapwr As New OleDb.OleDbDataAdapter(quer, con)
            Dim dtpwr As New DataTable
            dapwr.Fill(dtpwr)
            con.Close()

            ' Every field of cpPwr is overwritten on each pass, so with several powers rows the
            ' last one wins. With no rows, cpPwr stays as freshly constructed.
            For Each row As DataRow In dtpwr.Rows
                ' Remembers the source group's id for the button-path copy below. It stays 0 if no
                ' powers row was read.
                bech = row("userid")
                With cpPwr
                    .Userid = nextid
                    .Username = TxtMobile.Text
                    .Userpass = newuser.Pass
                    ' Each column is concatenated with String.Empty so DBNull becomes "". The two
                    ' time columns go through Val, so a blank value becomes 0.
                    .Mainhot = row("mainhot") & String.Empty

                    .Itemdeleteable = row("Itemdeleteable") & String.Empty
                    .Ledgerdeleteable = row("Ledgerdeleteable") & String.Empty
                    .Itemeditable = row("Itemeditable") & String.Empty
                    .Ledgereditable = row("Ledgereditable") & String.Empty


                    .Misc1 = row("misc1") & String.Empty
                    .Misc2 = row("misc2") & String.Empty
                    .Misc3 = row("misc3") & String.Empty
                    .Misc4 = row("misc4") & String.Empty
                    .Misc5 = row("misc5") & String.Empty
                    .Misc6 = row("misc6") & String.Empty
                    .Misc7 = row("misc7") & String.Empty
                    .Pow1 = row("pow1") & String.Empty
                    .Pow2 = row("pow2") & String.Empty
                    .Pow3 = row("pow3") & String.Empty
                    .Pow4 = row("pow4") & String.Empty
                    .Pow5 = row("pow5") & String.Empty
                    .Pow6 = row("pow6") & String.Empty
                    .Pow7 = row("pow7") & String.Empty
                    .Pow8 = row("pow8") & String.Empty
                    .Pow9 = row("pow9") & String.Empty
                    .SbDay = row("SbDay") & String.Empty
                    .ScDay = row("ScDay") & String.Empty
                    .PbDay = row("PbDay") & String.Empty
                    .PcDay = row("PcDay") & String.Empty
                    .SiDay = row("SiDay") & String.Empty
                    .SrDay = row("SrDay") & String.Empty
                    .SoDay = row("SoDay") & String.Empty
                    .PoDay = row("PoDay") & String.Empty
                    .SjDay = row("SjDay") & String.Empty
                    .SrbDay = row("SrbDay") & String.Empty
                    .SrcDay = row("SrcDay") & String.Empty
                    .PrbDay = row("PrbDay") & String.Empty
                    .PrcDay = row("PrcDay") & String.Empty
                    .SrebDay = row("SrebDay") & String.Empty
                    .SrecDay = row("SrecDay") & String.Empty
                    .PrebDay = row("PrebDay") & String.Empty
                    .PrecDay = row("PrecDay") & String.Empty
                    .RibDay = row("RibDay") & String.Empty
                    .RicDay = row("RicDay") & String.Empty
                    .RrbDay = row("RrbDay") & String.Empty
                    .RrcDay = row("RrcDay") & String.Empty
                    .OiDay = row("OiDay") & String.Empty
                    .OrDay = row("OrDay") & String.Empty
                    .Sstime = Val(row("Sstime") & String.Empty)
                    .Ssptime = Val(row("Ssptime") & String.Empty)
                    .Godwon = row("Godwon") & String.Empty
                    .RecDay = row("RecDay") & String.Empty
                    .PayDay = row("PayDay") & String.Empty
                    .JrnDay = row("JrnDay") & String.Empty
                    .ConDay = row("ConDay") & String.Empty
                    .DbnDay = row("DbnDay") & String.Empty
                    .CrnDay = row("CrnDay") & String.Empty

                    .SlaDay = row("SlaDay") & String.Empty
                    .PraDay = row("PraDay") & String.Empty
                    .IntDay = row("IntDay") & String.Empty
                    .TdsDay = row("TdsDay") & String.Empty
                    .SlPrnDays = row("SlPrnDays") & String.Empty

                End With
            Next

            ' The record and the copied powers go to CreateUserWithPowers together, after the
            ' login connection is already closed.
            CreateUserWithPowers(newuser, cpPwr)

            ' Button paths live in the database behind connectionString, not the login database
            ' used above.
            Dim comn As New OleDb.OleDbConnection
            comn.ConnectionString = connectionString
            comn.Open()
            quer = "select * from butpath where usid=" & bech
            Dim dabtn As New OleDb.OleDbDataAdapter(quer, comn)
            Dim dtbtn As New DataTable
            dabtn.Fill(dtbtn)
            comn.Close()
            If dtbtn.Rows.Count > 0 Then
                Dim localbutlist = New List(Of UserModels.ButpathClass)
                For Each row As DataRow In dtbtn.Rows
                    Dim newbtn As New UserModels.ButpathClass
                    newbtn.Id = row("id")
                    newbtn.Commname = row("commname")
                    newbtn.Path = row("path")
                    ' Each copied path keeps the source row's id, commname and path, and gets the
                    ' new record's id as usid with task type "B". CreateButPath is called only
                    ' when the source group had rows.
                    newbtn.Usid = nextid
                    newbtn.Tasktype = "B"
                    newbtn.Remark1 = ""
                    localbutlist.Add(newbtn)
                Next
                CreateButPath(localbutlist)
            End If


            ' The user list is re-enabled and reloaded before this form closes, so the new record
            ' is visible when focus returns to the grid.
            userlistform.Enabled = True
            userlistform.DGV.Enabled = True
            userlistform.userload()
            userlistform.DGV.Focus()
            Me.Close()

            WaitShadow.Close()

        ElseIf txtName.Text.Length = 0 Then
            Me.Enabled = True
            MsgBox("Any field blank not allowed")
            txtName.Text = ""
            txtPassword.Text = ""
            txtRePass.Text = ""
            txtName.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Updates the record with id myUserId. Powers come from the group picked in CmbGroup, but a
    ''' few parts of the record's current powers row are kept.
    ''' </summary>
    Sub Edit_User()
        ' Groups always pass. Users need a name, a password and matching password boxes. For
        ' example, "ravi" with passwords "a" and "b" fails here and also fails the blank test
        ' below, so the "Re-Type" message is shown.
        If MyUserType = "group" Or (MyUserType = "user" And txtPassword.Text = txtRePass.Text And txtName.Text.Length > 0 And txtPassword.Text.Length > 0) Then
            Dim con As New OleDb.OleDbConnection
            con.ConnectionString = connectionStringLogin
            con.Open()

            Dim groupid As Double = 0
            Dim seniorid As Double = 0
            If dtL.Rows.Count > 0 Then

                Dim foundeditgroup As DataRow() = dtL.Select("usertype='group' and name='" & Replace(CmbGroup.Text, "'", "''") & "' ", "id desc")
                For Each vagroup As DataRow In foundeditgroup
                    groupid = Val(vagroup("id") & String.Empty)
                Next
                Dim foundsenior As DataRow() = dtL.Select("usertype='user' and name='" & Replace(CmbSenior.Text, "'", "''") & "' ", "id desc")

                For Each vasenior As DataRow In foundsenior
                    seniorid = Val(vasenior("id") & String.Empty)
                Next
            End If

            Dim com As New OleDb.OleDbCommand()
            Dim newuser As New UserModels.UserClass
            With newuser
                .Id = myUserId
                .Soft = "WAVES"
                .Name = txtName.Text
                .Pass = EncryptData(txtPassword.Text)
                .Usertype = MyUserType
                .Desig = TxtDesig.Text
                .Mobile = TxtMobile.Text
                ' An edited group keeps its own id as TypeId and senior 0, matching what New_User
                ' stores for groups.
                If MyUserType = "group" Then
                    .Senior = 0
                    .TypeId = myUserId
                Else
                    .Senior = seniorid
                    .TypeId = groupid
                End If
            End With

            Dim cpPwr As New UserModels.PowersTableClass
            com = New OleDb.OleDbCommand()
            com.Connection = con
            ' The first query reads the template powers of the chosen group. The second reads the
            ' record's current powers, so selected fields can be carried over into the copy.
            com.CommandText = "select * from powers where userid=" & groupid
            Dim dapwr As New OleDb.OleDbDataAdapter(com)
            Dim dtpwr As New DataTable
            dapwr.Fill(dtpwr)

            com = New OleDb.OleDbCommand()
            com.Connection = con
            com.CommandText = "select * from powers where userid=" & myUserId
            Dim dampwr As New OleDb.OleDbDataAdapter(com)
            Dim dtmpwr As New DataTable
            dampwr.Fill(dtmpwr)

            con.Close()
            For Each row As DataRow In dtpwr.Rows
                ' Takes the record's own first powers row on every pass through the template rows.
                Dim myrow As DataRow = dtmpwr.Rows(0)
                With cpPwr
                    .Userid = myUserId
                    .Username = TxtMobile.Text
                    .Userpass = newuser.Pass
                    .Mainhot = row("mainhot") & String.Empty
                    .Itemdeleteable = row("Itemdeleteable") & String.Empty
                    .Ledgerdeleteable = row("Ledgerdeleteable") & String.Empty
                    .Itemeditable = row("Itemeditable") & String.Empty
                    .Ledgereditable = row("Ledgereditable") & String.Empty
                    .Misc1 = row("misc1") & String.Empty
                    .Misc2 = row("misc2") & String.Empty
                    .Misc3 = row("misc3") & String.Empty
                    .Misc4 = row("misc4") & String.Empty
                    .Misc5 = row("misc5") & String.Empty
                    .Misc6 = row("misc6") & String.Empty
                    .Misc7 = row("misc7") & String.Empty

                    .Pow1 = row("pow1") & String.Empty
                    ' The Mid statement overwrites characters in place and never changes the
                    ' length of .Pow1. Characters 133–134, 137–141 and 145–147 come from the
                    ' record's own pow1, and the rest comes from the group template.
                    Mid(.Pow1, 133, 2) = Mid(myrow("pow1"), 133, 2)
                    Mid(.Pow1, 137, 1) = Mid(myrow("pow1"), 137, 1)
                    Mid(.Pow1, 138, 4) = Mid(myrow("pow1"), 138, 4)
                    Mid(.Pow1, 145, 1) = Mid(myrow("pow1"), 145, 1)
                    Mid(.Pow1, 146, 2) = Mid(myrow("pow1"), 146, 2)

                    .Pow2 = row("pow2") & String.Empty
                    .Pow3 = row("pow3") & String.Empty
                    .Pow4 = row("pow4") & String.Empty
                    .Pow5 = row("pow5") & String.Empty
                    .Pow6 = row("pow6") & String.Empty
                    .Pow7 = row("pow7") & String.Empty
                    .Pow8 = row("pow8") & String.Empty
                    .Pow9 = row("pow9") & String.Empty
                    .SbDay = row("SbDay") & String.Empty
                    .ScDay = row("ScDay") & String.Empty
                    .PbDay = row("PbDay") & String.Empty
                    .PcDay = row("PcDay") & String.Empty
                    .SiDay = row("SiDay") & String.Empty
                    .SrDay = row("SrDay") & String.Empty
                    .SoDay = row("SoDay") & String.Empty
                    .PoDay = row("PoDay") & String.Empty
                    .SjDay = row("SjDay") & String.Empty
                    .SrbDay = row("SrbDay") & String.Empty
                    .SrcDay = row("SrcDay") & String.Empty
                    .PrbDay = row("PrbDay") & String.Empty
                    .PrcDay = row("PrcDay") & String.Empty
                    .SrebDay = row("SrebDay") & String.Empty
                    .SrecDay = row("SrecDay") & String.Empty
                    .PrebDay = row("PrebDay") & String.Empty
                    .PrecDay = row("PrecDay") & String.Empty
                    .RibDay = row("RibDay") & String.Empty
                    .RicDay = row("RicDay") & String.Empty
                    .RrbDay = row("RrbDay") & String.Empty
                    .RrcDay = row("RrcDay") & String.Empty
                    .OiDay = row("OiDay") & String.Empty
                    .OrDay = row("OrDay") & String.Empty
                    .Sstime = Val(row("Sstime") & String.Empty)
                    .Ssptime = Val(row("Ssptime") & String.Empty)
                    ' Godwon is the only whole column taken from the record's own row and not from
                    ' the group template.
                    .Godwon = myrow("Godwon") & String.Empty
                    .RecDay = row("RecDay") & String.Empty
                    .PayDay = row("PayDay") & String.Empty
                    .JrnDay = row("JrnDay") & String.Empty
                    .ConDay = row("ConDay") & String.Empty
                    .DbnDay = row("DbnDay") & String.Empty
                    .CrnDay = row("CrnDay") & String.Empty

                    .SlaDay = row("SlaDay") & String.Empty
                    .PraDay = row("PraDay") & String.Empty
                    .IntDay = row("IntDay") & String.Empty
                    .TdsDay = row("TdsDay") & String.Empty
                    .SlPrnDays = row("SlPrnDays") & String.Empty

                End With
            Next

            ' The update runs with the login connection already closed, after both powers tables
            ' have been read.
            UpdateUserWithPowers(newuser, cpPwr)

            userlistform.Enabled = True
            userlistform.DGV.Enabled = True
            userlistform.userload()
            userlistform.DGV.Focus()
            Me.Close()

            WaitShadow.Close()

        ElseIf (txtName.Text.Length = 0 And txtPassword.Text.Length = 0) Then
            Me.Enabled = True
            MsgBox("Any field blank not allowed")
            txtName.Text = ""
            txtPassword.Text = ""
            txtRePass.Text = ""
            txtName.Focus()
        Else
            Me.Enabled = True
            MsgBox("Re-Type User Name and Password")
            txtRePass.Text = ""
            txtName.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Enter in the senior combo jumps straight to Save, because it is the last input. Enter in the
    ''' group combo moves on with Tab.
    ''' </summary>
    Private Sub cmbUser_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CmbSenior.KeyDown, CmbGroup.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            If sender.Name = CmbSenior.Name Then
                btnSave.Focus()
            Else
                SendKeys.Send("{Tab}")
            End If
        End If
    End Sub

    Private Sub MainTable_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs)
        ' Radius 20 minus half of the 3-pixel border gives 18.5, so the table's curve sits inside
        ' the form's curve.
        ControlRegionAndBorder(MainTable, borderRadius - (borderSize / 2), e.Graphics, borderColor)
    End Sub

    ''' <summary>
    ''' Samples the screen colour just outside each corner and strokes rounded paths in those
    ''' colours. FormRegionAndBorder then clips the form to a rounded region and sets a scaled
    ''' transform on the Graphics.
    ''' </summary>
    Private Sub NewUserForm_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs)
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        Dim formRectangle As Rectangle = Me.ClientRectangle
        Dim buttonWidth As Integer = CInt(formRectangle.Width / 2)
        Dim buttonHeight As Integer = CInt(formRectangle.Height / 2)
        Dim boundsColors As FormBoundsColor = GetFormBoundsColors()

        'Top Left
        DrawPath(formRectangle, e.Graphics, boundsColors.TopLeftColor)
        'Top Right
        Dim topRightRect As New Rectangle(buttonWidth, formRectangle.Y, buttonWidth, buttonHeight)
        ' The quadrant rectangles are half the client width and height. For a 510 × 510 client
        ' area, each is 255 × 255.
        DrawPath(topRightRect, e.Graphics, boundsColors.TopRightColor)
        'Bottom Left
        Dim bottomLeftRect As New Rectangle(formRectangle.X, formRectangle.X + buttonHeight, buttonWidth, buttonHeight)
        DrawPath(bottomLeftRect, e.Graphics, boundsColors.BottomLeftColor)
        'Bottom Right
        Dim bottomRightRect As New Rectangle(buttonWidth, formRectangle.Y + buttonHeight, buttonWidth, buttonHeight)
        DrawPath(bottomRightRect, e.Graphics, boundsColors.BottomRightColor)
        ' Called after the corner paths are drawn, so its region and transform apply to the form
        ' once those strokes are done.
        FormRegionAndBorder(Me, borderRadius, e.Graphics, borderColor, borderSize)
    End Sub

    ''' <summary>
    ''' Resizing, size changes and activation all invalidate the form. The repaint then recomputes
    ''' the rounded region for the current size and resamples the corner colours.
    ''' </summary>
    Private Sub NewUserForm_ResizeEnd(sender As System.Object, e As System.EventArgs) Handles Me.ResizeEnd
        Me.Invalidate()
    End Sub

    Private Sub NewUserForm_SizeChanged(sender As System.Object, e As System.EventArgs) Handles Me.SizeChanged
        Me.Invalidate()
    End Sub

    Private Sub NewUserForm_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Builds a rounded rectangle from four quarter arcs of diameter 2 × radius. They run clockwise
    ''' from the top-left at 180°, and CloseFigure joins them with straight edges. For a
    ''' 510-pixel-wide rect with radius 20, the right-hand arcs start at x = 470.
    ''' </summary>
    Private Function GetRoundedPath(ByVal rect As Rectangle, ByVal radius As Single) As GraphicsPath
        Dim roundedPath As New GraphicsPath()
        Dim curveSize As Single = radius * 2
        roundedPath.StartFigure()
        roundedPath.AddArc(rect.X, rect.Y, curveSize, curveSize, 180, 90)
        roundedPath.AddArc(rect.Right - curveSize, rect.Y, curveSize, curveSize, 270, 90)
        roundedPath.AddArc(rect.Right - curveSize, rect.Bottom - curveSize, curveSize, curveSize, 0, 90)
        roundedPath.AddArc(rect.X, rect.Bottom - curveSize, curveSize, curveSize, 90, 90)
        roundedPath.CloseFigure()
        Return roundedPath
    End Function


    Private Sub FormRegionAndBorder(ByVal targetForm As Form, ByVal radius As Single, ByVal graph As Graphics, ByVal borderColor As Color, ByVal borderSize As Single)
        ' A minimized window keeps its region, so no region or scale is computed from its
        ' collapsed size.
        If Me.WindowState = FormWindowState.Minimized Then Return
        Using roundPath As GraphicsPath = GetRoundedPath(targetForm.ClientRectangle, radius)
            Using penBorder As New Pen(borderColor, borderSize)
                Using transform As New Matrix()
                    graph.SmoothingMode = SmoothingMode.AntiAlias
                    targetForm.Region = New Region(roundPath)
                    If borderSize >= 1 Then
                        Dim rect As Rectangle = targetForm.ClientRectangle
                        ' Shrinks drawing so a border of this width fits inside the clipped
                        ' region. With width 510 and border 3, scaleX is 1 − 4/510, about 0.992,
                        ' and the offset is 3/1.6 = 1.875 pixels.
                        Dim scaleX As Single = 1.0F - ((borderSize + 1) / rect.Width)
                        Dim scaleY As Single = 1.0F - ((borderSize + 1) / rect.Height)
                        transform.Scale(scaleX, scaleY)
                        transform.Translate(borderSize / 1.6F, borderSize / 1.6F)
                        graph.Transform = transform
                    End If
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Strokes a rounded path of the form's radius around the given rectangle with a 3-pixel pen in
    ''' the given colour.
    ''' </summary>
    Private Sub DrawPath(ByVal rectForm As Rectangle, ByVal graph As Graphics, ByVal Red As System.Drawing.Color)
        Using pathTopLeft As GraphicsPath = GetRoundedPath(rectForm, borderRadius)
            Using penBorder As New Pen(Red, 3)
                graph.DrawPath(penBorder, pathTopLeft)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Reads the screen just outside each corner of the form's bounds. Right and Bottom are
    ''' exclusive edges, so they name the first pixel beyond the form, and the left sample uses X −
    ''' 1.
    ''' </summary>
    Private Function GetFormBoundsColors() As FormBoundsColor
        Dim boundsColors As New FormBoundsColor
        Using bmp As New Bitmap(1, 1)
            Using graph As Graphics = Graphics.FromImage(bmp)
                Dim screenRectangle As New Rectangle(0, 0, 0, 0)
                'Top Left
                screenRectangle.X = Me.Bounds.X - 1
                screenRectangle.Y = Me.Bounds.Y
                graph.CopyFromScreen(screenRectangle.Location, Point.Empty, screenRectangle.Size)
                boundsColors.TopLeftColor = bmp.GetPixel(0, 0)
                'Top Right
                screenRectangle.X = Me.Bounds.Right
                screenRectangle.Y = Me.Bounds.Y
                graph.CopyFromScreen(screenRectangle.Location, Point.Empty, screenRectangle.Size)
                boundsColors.TopRightColor = bmp.GetPixel(0, 0)
                'Bottom Left
                screenRectangle.X = Me.Bounds.X
                screenRectangle.Y = Me.Bounds.Bottom
                graph.CopyFromScreen(screenRectangle.Location, Point.Empty, screenRectangle.Size)
                boundsColors.BottomLeftColor = bmp.GetPixel(0, 0)
                'Bottom Right
                screenRectangle.X = Me.Bounds.Right
                screenRectangle.Y = Me.Bounds.Bottom
                graph.CopyFromScreen(screenRectangle.Location, Point.Empty, screenRectangle.Size)
                boundsColors.BottomRightColor = bmp.GetPixel(0, 0)
            End Using
        End Using
        ' Returns a structure copy. A corner whose sample was not filled keeps the default Color.
        Return boundsColors
    End Function

    ''' <summary>
    ''' Same as FormRegionAndBorder but for a child control: it clips the control's region and
    ''' strokes a 1-pixel outline, with no scaling transform.
    ''' </summary>
    Private Sub ControlRegionAndBorder(ByVal targetControl As Control, ByVal radius As Single, ByVal graph As Graphics, ByVal borderColor As Color)
        Using roundPath As GraphicsPath = GetRoundedPath(targetControl.ClientRectangle, radius)
            Using penBorder As New Pen(borderColor, 1)
                graph.SmoothingMode = SmoothingMode.AntiAlias
                targetControl.Region = New Region(roundPath)
                graph.DrawPath(penBorder, roundPath)
            End Using
        End Using
    End Sub


    ''' <summary>
    ''' For groups, only the name decides whether Save is enabled, and a name of spaces counts as
    ''' blank. Users are not evaluated here.
    ''' </summary>
    Private Sub txtName_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtName.TextChanged

        If MyUserType = "group" Then
            If txtName.Text.Trim.Length > 0 Then
                btnSave.Enabled = True
            Else
                btnSave.Enabled = False
            End If
        End If

    End Sub

    Private Sub txtPassword_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtPassword.TextChanged
        If MyUserType = "user" Then
            ' Name and password are tested after trimming, but the two boxes must match exactly,
            ' so "ab " and "ab" do not match.
            If txtName.Text.Trim.Length > 0 AndAlso txtPassword.Text.Trim.Length > 0 AndAlso txtPassword.Text = txtRePass.Text Then
                btnSave.Enabled = True
            Else
                btnSave.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same test as txtPassword_TextChanged, so the state is recomputed whichever password box
    ''' changes last.
    ''' </summary>
    Private Sub txtRePass_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtRePass.TextChanged
        If MyUserType = "user" Then
            If txtName.Text.Trim.Length > 0 AndAlso txtPassword.Text.Trim.Length > 0 AndAlso txtPassword.Text = txtRePass.Text Then
                btnSave.Enabled = True
            Else
                btnSave.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Holds the four corner colours sampled by GetFormBoundsColors for the form's paint handler.
    ''' </summary>
    Private Structure FormBoundsColor
        Dim TopLeftColor As Color
        Dim TopRightColor As Color
        Dim BottomLeftColor As Color
        Dim BottomRightColor As Color
    End Structure
End Class
