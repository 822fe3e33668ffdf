' Lists login accounts in a grid, each group followed by its member users, and lets the keyboard
' add, edit or delete accounts, open the powers screen, or tick several users and hand them back
' to the report form that opened this one. userload reads the login and powers tables into the
' grid, and the key handlers read the hidden userid, userpass and userType cells of the current
' row. The print panel's style and range choices drive Report_Operator, which either uses the grid
' or builds dt, then previews, prints or exports to Excel. rowPerPage, curPage and curRow carry
' paging state from Report_Operator into the PrintPage handlers.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Friend Class userlistform
    ''' <summary>
    ''' UserDt holds the login rows joined with their powers row and is replaced on each userload
    ''' call. Its computed "prn" column starts as 'NO' for every row and is flipped once a row is
    ''' placed in the grid, which is how the last loop of userload finds users left over. udt holds
    ''' whatever GetUserWiseCompanyList returns; DGV_SelectionChanged filters it by userid and lists
    ''' its compid values.
    ''' </summary>
    Dim UserDt As New DataTable, udt As New DataTable
    ''' <summary>
    ''' When meLoadAs is "multiselect", design_DGV adds a tick column and Enter calls MultiSelect;
    ''' any other value gives the plain list where Enter opens the powers form. meLoadFrom names the
    ''' form that opened this one, and MultiSelect and BtnCLose_Click compare it with fixed form
    ''' names; a value matching none of them leaves this form open.
    ''' </summary>
    Public meLoadAs As String, meLoadFrom As String
    ''' <summary>
    ''' Counts rebuilt by each userload: groups, and users found under a group. Users that belong to
    ''' no group are placed in the grid but not added to MyUserCount.
    ''' </summary>
    Dim MyGroupCount As Double = 0, MyUserCount As Double = 0
    ''' <summary>
    ''' Grid or dt rows drawn per printed page: 40 for the simple list, 30 for the powers report.
    ''' </summary>
    Dim rowPerPage As Integer
    ''' <summary>
    ''' curPage is the 1-based page about to be drawn and curRow the index of the first row it
    ''' draws. Report_Operator sets them to 1 and 0 before each run, and each PrintPage call moves
    ''' them on, so they must not be touched between pages.
    ''' </summary>
    Dim curPage, curRow As Integer
    Dim repDr As DataRow
    ''' <summary>
    ''' Rows of the powers report, built by Report_Operator. The "tp" column, "user", "main" or
    ''' "sub", picks the layout for each row in both Print_Operator_Powers and ReportExport_Powers.
    ''' </summary>
    Dim dt As DataTable
    ''' <summary>
    ''' Sets the MDI parent and shows mainform as soon as the form is built, before its Load event
    ''' runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub
    ''' <summary>
    ''' Rebuilds every grid column from scratch, so it must run before rows are added; userload
    ''' calls it first. The visible order is tick box (multiselect only), srno, username,
    ''' usermobile, compshort, and DisplayIndex is set from the running counter i so that order
    ''' holds in both modes.
    ''' </summary>
    Sub design_DGV()
        DGV.Columns.Clear()
        DGV.RowTemplate.Height = 30
        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Calibri", Color.Navy, Color.DarkGreen, Color.White, 6)
        ' Alternate rows are drawn 10 units darker in each colour channel than the form. Example:
        ' a back colour of 240,240,240 gives alternate rows of 230,230,230.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        Dim i As Integer = 0
        ' In multiselect mode the tick column takes index 0, pushing srno to 1 and username to 2.
        ' Both branches add srno and username with the same settings.
        If meLoadAs = "multiselect" Then
            Dim Dgc As New DataGridViewCheckBoxColumn
            Dgc.Name = "check"
            DGV.Columns.Add(Dgc)
            DGV.Columns("check").Visible = True
            DGV.Columns("check").DisplayIndex = i
            DGV.Columns("check").Width = 50
            i = i + 1

            DGV.Columns.Add("srno", "srno")
            DGV.Columns("srno").Width = 60
            DGV.Columns("srno").Visible = True
            DGV.Columns("srno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGV.Columns("srno").DisplayIndex = i
            i = i + 1

            DGV.Columns.Add("username", "username")
            DGV.Columns("username").Visible = True
            DGV.Columns("username").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DGV.Columns("username").DisplayIndex = i
            DGV.Columns("username").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Else
            DGV.Columns.Add("srno", "srno")
            DGV.Columns("srno").Width = 60
            DGV.Columns("srno").Visible = True
            DGV.Columns("srno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGV.Columns("srno").DisplayIndex = i
            i = i + 1

            DGV.Columns.Add("username", "username")
            DGV.Columns("username").Visible = True
            DGV.Columns("username").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DGV.Columns("username").DisplayIndex = i
            DGV.Columns("username").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End If
        ' Steps past username, so usermobile lands at 2 in the plain list and at 3 in multiselect,
        ' with compshort one after it.
        i = i + 1
        DGV.Columns.Add("usermobile", "usermobile")
        ' The mobile and branch columns take their widths from the labels lblUserType and
        ' LblBranch rather than from fixed numbers.
        DGV.Columns("usermobile").Width = lblUserType.Width
        DGV.Columns("usermobile").Visible = True
        DGV.Columns("usermobile").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns("usermobile").DisplayIndex = i
        i = i + 1
        DGV.Columns.Add("compshort", "compshort")
        DGV.Columns("compshort").Width = LblBranch.Width
        DGV.Columns("compshort").Visible = True
        DGV.Columns("compshort").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns("compshort").DisplayIndex = i

        ' The hidden columns carry data for other methods: userid for deleting, editing, powers
        ' and the company label; userpass for the edit form; userType for the print and export
        ' layouts and the F2/F4 checks.
        DGV.Columns.Add("userid", "userid")
        DGV.Columns("userid").Visible = False

        DGV.Columns.Add("userpass", "userpass")
        DGV.Columns("userpass").Visible = False

        DGV.Columns.Add("userType", "usertype")
        DGV.Columns("userType").Visible = False
    End Sub
    ''' <summary>
    ''' unloadframe runs before the size is set and the grid filled; BtnCLose_Click calls loadframe
    ''' when returning to mainform.
    ''' </summary>
    Private Sub userlistform_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        unloadframe()
        Me.Text = "User List"
        align()
        userload()
    End Sub
    ''' <summary>
    ''' Fills the size given by mainwidth and mainheight2 from the top-left corner, and hides the
    ''' print panel and its shadow until pbPrint_Click shows them.
    ''' </summary>
    Sub align()
        Me.Width = mainwidth
        Me.Height = mainheight2
        Me.Left = 0
        Me.Top = 0

        panelPrintControl.Visible = False
        panelPrintShadow.Visible = False
    End Sub
    ''' <summary>
    ''' Fills the grid in two passes over UserDt. The first places each group, ordered by name, with
    ''' its members under it; the second places users that no group claimed. It also runs again
    ''' after a delete so the grid matches the database.
    ''' </summary>
    Sub userload()
        design_DGV()

        Dim concon As New OleDbConnection
        concon.ConnectionString = connectionStringLogin
        concon.Open()
        Dim usp As String = String.Empty
        ' Both queries sort by the 145th character of pow1 and then by name; the server branch
        ' uses SUBSTRING and the other MID, the same slice in two SQL dialects. The constant 'NO'
        ' AS prn column is what the placement marks below rely on.
        If DataFrom = "server" Then
            usp = "select 'NO' AS prn, L.*,p.username as mobileno,P.pow1 from login as l,powers as p where p.userid=l.id order by substring(p.pow1,145,1),name "
        Else
            usp = "select 'NO' AS prn, L.*,p.username as mobileno,P.pow1 from login as l,powers as p where p.userid=l.id order by mid(p.pow1,145,1),name "
        End If

        Dim usad As New OleDbDataAdapter(usp, concon)
        UserDt = New DataTable
        usad.Fill(UserDt)

        concon.Close()

        ' Clears old rows and restarts the shared row index i, because every cell below is
        ' addressed by i and rows are appended in step with it.
        DGV.Rows.Clear()
        i = 0
        udt = GetUserWiseCompanyList()
        Dim srno As Integer = 0, Srno1 As Integer = 0
        MyGroupCount = 0
        MyUserCount = 0
        ' Group rows are numbered 1, 2, 3 in name order and drawn red. Example: group A (id 5)
        ' with users X and Y, then group B (id 7) with none, gives rows A srno 1, X srno 1, Y srno
        ' 2, B srno 2.
        For Each r As DataRow In UserDt.Select("usertype='group'", "name")
            srno = srno + 1
            MyGroupCount += 1
            DGV.Rows.Add()
            DGV.Item("srno", i).Value = srno
            DGV.Item("srno", i).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Item("username", i).Value = r("name")
            DGV.Item("userpass", i).Value = r("pass")
            DGV.Item("userid", i).Value = r("id")
            DGV.Item("userType", i).Value = r("usertype")
            r("prn") = "yes"
            DGV.Rows(i).DefaultCellStyle.ForeColor = Color.Red

            i = i + 1
            Srno1 = 0
            ' Members are the user rows whose typeId equals this group's id, sorted by name. Their
            ' srno restarts at 1 for each group, so srno is unique only within a group.
            For Each r1 As DataRow In UserDt.Select("usertype='user' and typeId=" & r("id"), "name")
                MyUserCount += 1
                Srno1 = Srno1 + 1
                DGV.Rows.Add()
                DGV.Item("srno", i).Value = Srno1

                DGV.Item("username", i).Value = r1("name")
                ' The 20-pixel left padding indents members under their group; the orphan loop
                ' below sets padding back to zero.
                DGV.Item("username", i).Style.Padding = New Padding(20, 0, 0, 0)

                DGV.Item("userpass", i).Value = r1("pass")

                ' Uses the mobile field from login when it holds any non-blank text, otherwise
                ' falls back to the powers table's username column, which the query aliases as
                ' mobileno.
                If Trim(r1("mobile") & String.Empty).Length > 0 Then
                    DGV.Item("usermobile", i).Value = r1("mobile") & String.Empty
                Else
                    DGV.Item("usermobile", i).Value = r1("mobileno") & String.Empty
                End If

                DGV.Item("userid", i).Value = r1("id")
                DGV.Item("userType", i).Value = r1("usertype")
                If r1("id") = 1 Then
                End If

                ' The 145th character of pow1 picks the branch: "0" shows "All", any other
                ' character is matched against the first character of CompDT ids whose type is
                ' 'ZZZZZ'. If several CompDT rows match, the last one found is the one left in the
                ' cell; if none match, the cell stays empty.
                If Mid(r1("pow1"), 145, 1) <> "0" Then
                    For Each rcomp As DataRow In CompDT.Select("substring(id,1,1)='" & Mid(r1("pow1"), 145, 1) & "' and type='ZZZZZ' ")
                        DGV.Item("compshort", i).Value = rcomp("shname")
                    Next
                Else
                    DGV.Item("compshort", i).Value = "All"
                End If

                ' Marking the row keeps it out of the orphan pass below. DataTable filters compare
                ' strings without regard to case by default, so 'NO' and "yes" stay distinct
                ' either way.
                r1("prn") = "yes"
                i = i + 1
            Next
        Next

        ' Picks users whose typeId matched no group, or whose group is not in UserDt. They are
        ' drawn purple at the end, with no srno and no indent.
        For Each r As DataRow In UserDt.Select("prn='NO' and usertype='user'", "name")
            DGV.Rows.Add()
            DGV.Item("username", i).Value = r("name")
            DGV.Item("username", i).Style.Padding = New Padding(0, 0, 0, 0)
            DGV.Item("userpass", i).Value = r("pass")
            If Trim(r("mobile") & String.Empty).Length > 0 Then
                DGV.Item("usermobile", i).Value = r("mobile") & String.Empty
            Else
                DGV.Item("usermobile", i).Value = r("mobileno") & String.Empty
            End If

            DGV.Item("userid", i).Value = r("id")
            DGV.Item("userType", i).Value = r("usertype")
            DGV.Rows(i).DefaultCellStyle.ForeColor = Color.Purple
            If Mid(r("pow1"), 145, 1) <> "0" Then
                For Each rcomp As DataRow In CompDT.Select("substring(id,1,1)='" & Mid(r("pow1"), 145, 1) & "' and type='ZZZZZ' ")
                    DGV.Item("compshort", i).Value = rcomp("shname")
                Next
            Else
                DGV.Item("compshort", i).Value = "All"
            End If
            r("prn") = "yes"
            i = i + 1
        Next
    End Sub

    ''' <summary>
    ''' Keyboard commands on the grid. Every branch reads cells of DGV.CurrentRow, and the account
    ''' with userid 1 is protected: it can't be deleted, and only the user whose currentuserID is 1
    ''' may edit it or open its powers.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        uindx = DGV.CurrentRow.Index
        ' Val turns an empty or non-numeric userid cell into 0, so such a row passes the "not 1"
        ' test.
        If e.KeyCode = 46 And Val(DGV.Item("userid", DGV.CurrentRow.Index).Value) <> 1 Then 'delete button
            Dim opr As Boolean = False
            ' A row blocks the delete if any other row has it as its typeId, so a group with
            ' members cannot be removed; a plain user is never anyone's typeId in practice and
            ' passes. The Id<> condition keeps a row that names itself from counting.
            For Each ro As DataRow In UserDt.Select("typeId=" & Val(DGV.Item("userid", DGV.CurrentRow.Index).Value) & " and Id<>" & Val(DGV.Item("userid", DGV.CurrentRow.Index).Value))
                opr = True
                Exit For
            Next
            If opr = False Then
                ' Style 4 asks Yes/No. On Yes the rows are deleted and userload runs again, so the
                ' grid, counts and UserDt reflect the database.
                reply = MsgBox("Delete User, Confimr?", 4)
                If reply = vbYes Then
                    DeleteUser()
                    userload()
                End If
            Else
                MsgBox("Group have some users so can't Delete it")
            End If
        ElseIf e.KeyCode = Keys.F2 Then
            ' F2 opens NewUserForm for a new user and disables this form. When the current row is
            ' a user, its name is passed as KeyPressUserFromList; for a group row that field is
            ' left as it was.
            Me.Enabled = False
            NewUserForm.meLoadAs = "new"

            If Trim(DGV.Item("userType", DGV.CurrentRow.Index).Value & String.Empty) = "user" Then
                NewUserForm.KeyPressUserFromList = DGV.Item("username", DGV.CurrentRow.Index).Value
            End If
            NewUserForm.txtName.Focus()
            NewUserForm.MyUserType = "user"
            NewUserForm.Show()
        ElseIf e.KeyCode = Keys.F3 Then
            ' VB's Or evaluates both sides, but the test still reads as: any account other than 1,
            ' or account 1 when the logged-in user is 1.
            If Val(DGV.Item("userid", DGV.CurrentRow.Index).Value) <> 1 Or (Val(DGV.Item("userid", DGV.CurrentRow.Index).Value) = 1 And currentuserID = 1) Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()

                NewUserForm.meLoadAs = "edit"

                NewUserForm.myUserId = Val(DGV.Item("userid", DGV.CurrentRow.Index).Value)
                NewUserForm.myUserName = DGV.Item("username", DGV.CurrentRow.Index).Value
                ' The stored password cell goes through DecryptData before reaching the edit form,
                ' so NewUserForm receives it in the form DecryptData returns.
                NewUserForm.myUserPass = DecryptData(DGV.Item("userpass", DGV.CurrentRow.Index).Value)
                NewUserForm.myUserMobile = DGV.Item("usermobile", DGV.CurrentRow.Index).Value

                NewUserForm.MyUserType = DGV.Item("userType", DGV.CurrentRow.Index).Value
                WaitShadow.ShadoAlign(NewUserForm)
                NewUserForm.txtName.Focus()
                e.Handled = True

            End If
        ElseIf e.KeyCode = Keys.F4 Then
            ' F4 is the same as F2 but sets MyUserType to "group", so the new record is created as
            ' a group.
            Me.Enabled = False
            NewUserForm.meLoadAs = "new"

            If Trim(DGV.Item("userType", DGV.CurrentRow.Index).Value & String.Empty) = "user" Then
                NewUserForm.KeyPressUserFromList = DGV.Item("username", DGV.CurrentRow.Index).Value
            End If
            NewUserForm.txtName.Focus()
            NewUserForm.MyUserType = "group"
            NewUserForm.Show()

        ElseIf e.KeyCode = Keys.Enter Then

            ' Same guard as F3. In multiselect mode Enter finishes the selection; otherwise it
            ' opens PowerForm for the current row and disables this form until PowerForm
            ' re-enables it.
            If Val(DGV.Item("userid", DGV.CurrentRow.Index).Value) <> 1 Or (Val(DGV.Item("userid", DGV.CurrentRow.Index).Value) = 1 And currentuserID = 1) Then
                If meLoadAs = "multiselect" Then
                    MultiSelect()
                Else
                    usid = Val(DGV.Item("userid", DGV.CurrentRow.Index).Value)
                    ' MeAs receives the row's type, "user" or "group", trimmed, so PowerForm can
                    ' tell which kind of account it is editing.
                    PowerForm.MeAs = Trim(DGV.Item("userType", DGV.CurrentRow.Index).Value & String.Empty)
                    PowerForm.myUserId = usid
                    PowerForm.myUserName = DGV.Item("username", DGV.CurrentRow.Index).Value
                    PowerForm.Show()
                    PowerForm.Enabled = True
                    PowerForm.txtSearch.Focus()
                    e.Handled = True
                    Me.Enabled = False
                End If
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape goes through the close button's handler so the caller-specific return steps
            ' run.
            BtnCLose_Click(BtnCLose, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Insert Then
            ' Insert opens BackupYearForm for the current row's userid with an empty backpath;
            ' this form is not disabled here.
            BackupYearForm.meLoadAs = "user"
            BackupYearForm.ForUser = Val(DGV.Item("userid", DGV.CurrentRow.Index).Value)
            BackupYearForm.backpath = String.Empty
            BackupYearForm.Show()
            BackupYearForm.DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Typing into the grid builds an incremental search in lblSearch and, in multiselect mode,
    ''' drives the tick column. KeyAscii is a local copy of the character, and setting it to 0 below
    ''' only steers the rest of this method; e.KeyChar itself is left alone.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Select Case KeyAscii
            ' Character code 16 opens the print panel and stops here, so it never reaches the
            ' search text.
            Case 16
                pbPrint_Click(pbPrint, New System.EventArgs)
                Exit Sub
        End Select
        Dim xLen As Short
        Dim Xfound As Short = 0
        ' In multiselect mode +, -, *, / and space are kept out of the search, because they tick
        ' rows below.
        If (KeyAscii <> 43 Or meLoadAs <> "multiselect") And (KeyAscii <> 45 Or meLoadAs <> "multiselect") And (KeyAscii <> 42 Or meLoadAs <> "multiselect") And (KeyAscii <> 47 Or meLoadAs <> "multiselect") And (KeyAscii <> 32 Or meLoadAs <> "multiselect") Then
            ' Enter and Escape skip the search entirely. Backspace drops the last search
            ' character; other characters are upper-cased and appended unless they are one of the
            ' listed codes.
            If Not KeyAscii = 13 And Not KeyAscii = 27 Then
                If KeyAscii = 8 Then
                    xLen = Len(lblSearch.Text)
                    If xLen > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, xLen - 1)
                Else
                    If Not (KeyAscii = 27 Or KeyAscii = 13 Or KeyAscii = 37 Or KeyAscii = 39) And (KeyAscii <> 18 And KeyAscii <> 92 And KeyAscii <> 91 And KeyAscii <> 35 And KeyAscii <> 36) Then
                        lblSearch.Text = UCase(lblSearch.Text & Chr(KeyAscii))
                    End If
                End If

                If Not (KeyAscii = 27 Or KeyAscii = 13 Or KeyAscii = 37 Or KeyAscii = 39) And (KeyAscii <> 18 And KeyAscii <> 92 And KeyAscii <> 91 And KeyAscii <> 35 And KeyAscii <> 36) Then
                    ' X is the trimmed search length. Each row's name is cut to X characters and
                    ' compared with the search text; only the first match is used, guarded by
                    ' Xfound, even though the loop carries on to the end.
                    X = Len(Trim(lblSearch.Text))
                    For xProno As Integer = 0 To DGV.Rows.Count - 1
                        If Microsoft.VisualBasic.Left(DGV.Item("username", xProno).Value, X) = Trim(lblSearch.Text) And Xfound = 0 Then
                            DGV.Rows(xProno).Selected = True
                            DGV.CurrentCell = DGV.Rows(xProno).Cells("username")
                            ' The match is made current and the grid scrolls so it sits about
                            ' seven rows below the top. Example: a match at row 12 scrolls to row
                            ' 5; a match at row 3 scrolls to 0.
                            DGV.FirstDisplayedScrollingRowIndex = IIf(xProno > 7, xProno - 7, 0)
                            Xfound = 1
                        End If
                    Next
                    ' When nothing matches, a message is shown and the last character is removed
                    ' again, so the search text returns to what it was before this key.
                    If Xfound <> 1 And Len(Trim(lblSearch.Text)) > 0 Then
                        MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", 16, "Not Found")
                        xLen = Len(lblSearch.Text)
                        If xLen > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, xLen - 1)
                    End If
                End If
            End If
            ' Every key that went through the search branch ends as 0, so none of the multiselect
            ' actions below fire for it. Only the five keys excluded by the test above reach those
            ' actions with their code intact.
            KeyAscii = 0
        End If

        ' Plus ticks, minus unticks and space toggles the current row, then each moves to the next
        ' row's tick cell; on the last row the current cell stays where it is.
        If meLoadAs = "multiselect" Then
            If KeyAscii = 43 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyAscii = 45 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyAscii = 32 Then '32 = space
                If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then
                    DGV.Item("check", DGV.CurrentRow.Index).Value = False
                Else
                    DGV.Item("check", DGV.CurrentRow.Index).Value = True
                End If
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            ' Asterisk ticks and slash unticks every row in one pass, and the current row does not
            ' move.
            If KeyAscii = 42 Then
                For I As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(I).Cells("check").Value = True
                Next
                Exit Sub
            End If
            If KeyAscii = 47 Then
                For I As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(I).Cells("check").Value = False
                Next
                Exit Sub
            End If
        End If

    End Sub
    ''' <summary>
    ''' Collects the value EncryptData returns for each ticked name into a quoted, comma-separated
    ''' list and hands it to the calling form. Example: ticked names A and B give 'a','b', where a
    ''' and b are what EncryptData returns for them.
    ''' </summary>
    Private Sub MultiSelect()
        Dim selectedlist As String = String.Empty
        For i As Integer = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", i).Value = True Then
                selectedlist = selectedlist & "'" & EncryptData(DGV.Item("username", i).Value) & "',"
            End If
        Next
        ' Removes the trailing comma left by the loop. With nothing ticked the current row's name
        ' alone is sent, so the result is never empty.
        If selectedlist.Length > 0 Then
            selectedlist = Mid(selectedlist, 1, Len(selectedlist) - 1)
        Else
            selectedlist = "'" & EncryptData(DGV("username", DGV.CurrentRow.Index).Value) & "'"
        End If
        ' Each caller is re-enabled, given the list, and has one of its controls focused before
        ' the shadow form and this form close. A meLoadFrom that matches none of these names
        ' leaves both forms as they are.
        If meLoadFrom = "DailyDayMonthBillWiseReportForm" Then
            DailyDayMonthBillWiseReportForm.Enabled = True
            DailyDayMonthBillWiseReportForm.myOperatorList = selectedlist
            DailyDayMonthBillWiseReportForm.btnPreviewReport.Focus()
            ShadowForm1.Close()
            Me.Close()
        ElseIf meLoadFrom = "OperatorLogBookForm" Then
            OperatorLogBookForm.Enabled = True
            OperatorLogBookForm.myOperatorList = selectedlist
            OperatorLogBookForm.txtCompCode.Focus()
            ShadowForm1.Close()
            Me.Close()
        ElseIf meLoadFrom = "RentReportsForm" Then
            RentReportsForm.Enabled = True
            RentReportsForm.myOperatorList = selectedlist
            RentReportsForm.btnPreviewReport.Focus()
            ShadowForm1.Close()
            Me.Close()
        ElseIf meLoadFrom = "DailyMrReportForm" Then
            DailyMrReportForm.Enabled = True
            DailyMrReportForm.myOperatorList = selectedlist
            DailyMrReportForm.btnPreviewReport.Focus()
            ShadowForm1.Close()
            Me.Close()
        ElseIf meLoadFrom = "FacultySalaryReportForm" Then
            FacultySalaryReportForm.Enabled = True
            FacultySalaryReportForm.myUserCodeList = selectedlist
            FacultySalaryReportForm.btnPreviewReport.Focus()
            ShadowForm1.Close()
            Me.Close()
        ElseIf meLoadFrom = "DoctorReportForm" Then
            DoctorReportForm.Enabled = True
            DoctorReportForm.myOperatorList = selectedlist
            DoctorReportForm.btnPreviewReport.Focus()
            ShadowForm1.Close()
            Me.Close()
        End If
    End Sub
    'Printing Portion
    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click
        ' The main panel is disabled while the print panel is open; Escape in either box, Cancel,
        ' View, Print and Excel re-enable it.
        panelMain.Enabled = False
        ' Centres the panel on the form and places the shadow 20 pixels lower and to the right.
        ' Example: form width 1000 and panel width 400 give a left edge of 300 and a shadow at
        ' 320.
        panelPrintControl.Left = (Me.Width - panelPrintControl.Width) / 2
        panelPrintControl.Top = (Me.Height - panelPrintControl.Height) / 2
        panelPrintShadow.Left = panelPrintControl.Left + 20
        panelPrintShadow.Top = panelPrintControl.Top + 20
        panelPrintControl.Visible = True
        panelPrintShadow.Visible = True

        txtStyle.Focus()
    End Sub
    ''' <summary>
    ''' Blue with white text marks which of the two choice boxes has focus; Leave restores white
    ''' with blue text.
    ''' </summary>
    Private Sub txtStyle_Enter(sender As Object, e As EventArgs) Handles txtStyle.Enter, txtUser.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtStyle_Leave(sender As Object, e As EventArgs) Handles txtStyle.Leave, txtUser.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Passes the key and the option list "SIMPLE LIST,POWERS" to ChangeTextForAll. Report_Operator
    ''' compares txtStyle.Text with exactly those two strings, so the option names and those
    ''' comparisons must stay in step.
    ''' </summary>
    Private Sub txtStyle_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtStyle.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtStyle, "SIMPLE LIST,POWERS")
        If e.KeyCode = Keys.Escape Then
            panelPrintControl.Visible = False
            panelPrintShadow.Visible = False
            panelMain.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = 13 Then
            txtUser.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the range: Report_Operator treats "SELECTED" as the current grid row only
    ''' and any other text as every row.
    ''' </summary>
    Private Sub txtUser_KeyDown(sender As Object, e As KeyEventArgs) Handles txtUser.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtUser, "ALL,SELECTED")
        If e.KeyCode = Keys.Escape Then
            panelPrintControl.Visible = False
            panelPrintShadow.Visible = False
            panelMain.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = 13 Then
            btnView.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Gives the four panel buttons the same focus colours as the text boxes.
    ''' </summary>
    Private Sub btnView_Enter(sender As System.Object, e As System.EventArgs) Handles btnExcel.Enter, btnView.Enter, btnCancel.Enter, btnPrint.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnView_Leave(sender As System.Object, e As System.EventArgs) Handles btnExcel.Leave, btnView.Leave, btnCancel.Leave, btnPrint.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' The panel is hidden and the form repainted before the wait form is shown, so the wait form
    ''' appears over a clean screen. Unlike Print and Excel this handler does not set Me.Enabled,
    ''' because the VIEW path disables the form while the preview form is open.
    ''' </summary>
    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        panelPrintControl.Visible = False
        panelPrintShadow.Visible = False

        Me.Focus()
        Me.Refresh()

        ' The wait form is shown and refreshed by hand because Report_Operator runs on this thread
        ' and no paint happens until it returns.
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()

        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        Report_Operator("VIEW")
        pleasewaitform.Close()
        WaitShadow.Close()
        panelMain.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' Sends the report straight to the default printer, then re-enables the form and returns focus
    ''' to the grid.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        panelPrintControl.Visible = False
        panelPrintShadow.Visible = False

        Me.Focus()
        Me.Refresh()

        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()

        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        Report_Operator("PRINT")
        pleasewaitform.Close()
        WaitShadow.Close()

        Me.Focus()
        Me.Enabled = True
        panelMain.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' Same steps as Print but the report goes to an Excel workbook through the export methods.
    ''' </summary>
    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        panelPrintControl.Visible = False
        panelPrintShadow.Visible = False

        Me.Focus()
        Me.Refresh()

        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()

        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        Report_Operator("EXCEL")
        pleasewaitform.Close()
        WaitShadow.Close()

        Me.Focus()
        Me.Enabled = True
        panelMain.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' Closes the panel without making a report.
    ''' </summary>
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        panelPrintControl.Visible = False
        panelPrintShadow.Visible = False
        panelMain.Enabled = True
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' Prepares the report chosen by txtStyle and sends it where pp says: "VIEW", "PRINT" or
    ''' "EXCEL". The simple list reads the grid directly; the powers report first builds dt. The
    ''' PrintPage handler is attached here, so only the chosen style's handler runs for this
    ''' PrintDocument.
    ''' </summary>
    Sub Report_Operator(ByVal pp As String)
        Dim PrintDoc As New PrintDocument
        Dim str As String = String.Empty

        ' dt is rebuilt on every call, so the powers report never carries rows from an earlier
        ' run.
        dt = New DataTable
        dt.Columns.Add("srno")
        dt.Columns.Add("main")
        dt.Columns.Add("sub")
        dt.Columns.Add("opt")
        dt.Columns.Add("choice")
        dt.Columns.Add("tp")

        ' For Excel the simple list needs no handler or page count, because
        ' ReportExport_SimpleList reads the grid itself.
        If txtStyle.Text = "SIMPLE LIST" And pp <> "EXCEL" Then
            rowPerPage = 40
            AddHandler PrintDoc.PrintPage, AddressOf Print_Operator_SimpleList
            ' The print routine puts rowPerPage grid rows on each page. Example: 85 grid rows give
            ' Int(85/40)=2, rounded up to 3 pages.
            totalRows = DGV.Rows.Count
            totalPage = Int(totalRows / rowPerPage)
            If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
        ElseIf txtStyle.Text = "POWERS" Then
            Try
                Dim concon As New OleDbConnection
                concon.ConnectionString = connectionStringLogin
                concon.Open()
                ' setups rows are sorted by mainm and then serial, so all questions of one heading
                ' are next to each other; the heading breaks below depend on that order.
                str = "select * from setups order by mainm,serial"
                Dim stad As New OleDbDataAdapter(str, concon)
                Dim stds As New DataSet
                stad.Fill(stds, "stp")

                Dim srno As Integer = 0, Srno1 As Integer = 0
                Dim strt As Integer = 0, ends As Integer = 0
                ' "SELECTED" reports the current grid row only; anything else reports every grid
                ' row, group rows included.
                If txtUser.Text = "SELECTED" Then
                    strt = DGV.CurrentRow.Index
                    ends = DGV.CurrentRow.Index
                Else
                    strt = 0
                    ends = DGV.Rows.Count - 1
                End If

                ' Each account adds one "user" row, then its headings and question rows, all
                ' appended to the end of dt.
                For i As Integer = strt To ends
                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        .Item("srno") = ""
                        .Item("main") = DGV.Item("username", i).Value
                        .Item("tp") = "user"
                    End With
                    ' The userid is passed as a parameter. Rows(0) takes the first powers row; if
                    ' the account has none, the exception goes to the outer Catch, which shows it
                    ' and leaves dt with the rows added so far.
                    str = "select * from powers where userid=?"
                    Dim stad1 As New OleDbDataAdapter(str, concon)
                    stad1.SelectCommand.Parameters.AddWithValue("@userid", DGV.Item("userid", i).Value)
                    Dim stds1 As New DataSet
                    stad1.Fill(stds1, "power")
                    Dim drpow As DataRow = stds1.Tables("power").Rows(0)
                    Dim K As Integer = 0

                    ' Walks all setups rows once per account. Example: headings A, A, B give user,
                    ' main A, sub 1, sub 2, main B, sub 3. The first heading is added before the
                    ' first question; later headings are added when the next row's mainm differs.
                    For Each dr As DataRow In stds.Tables("stp").Rows
                        If K = 0 Then
                            dt.Rows.Add()
                            With dt.Rows(dt.Rows.Count - 1)
                                .Item("srno") = ""
                                .Item("main") = UCase(dr("mainm"))
                                .Item("tp") = "main"
                            End With
                        End If
                        dt.Rows.Add()
                        With dt.Rows(dt.Rows.Count - 1)
                            ' K counts across all setups rows, so question numbers run on through
                            ' each heading rather than starting again at 1.
                            .Item("srno") = K + 1
                            .Item("main") = dr("subm")
                            .Item("sub") = dr("subm") & "  --->  " & dr("question")
                            .Item("opt") = dr("opt")
                            Try
                                ' The choice is the slice of the powers column named by fldname,
                                ' taken from position for length characters. Example: position 3
                                ' and length 2 on "ABCDE" give "CD". Any error leaves choice
                                ' empty.
                                .Item("choice") = Mid(drpow.Item(dr("fldname")), dr("position"), dr("length"))
                            Catch ex As Exception
                                .Item("choice") = String.Empty
                            End Try

                            .Item("tp") = "sub"
                        End With
                        ' Looks ahead one row; on the last setups row there is no next row and no
                        ' heading is added.
                        If stds.Tables("stp").Rows.Count > K + 1 Then
                            If dr("mainm") <> stds.Tables("stp").Rows(K + 1)("mainm").ToString Then
                                dt.Rows.Add()
                                With dt.Rows(dt.Rows.Count - 1)
                                    .Item("srno") = ""
                                    .Item("main") = UCase(stds.Tables("stp").Rows(K + 1)("mainm").ToString)
                                    .Item("tp") = "main"
                                End With
                            End If
                        End If
                        K = K + 1
                    Next
                Next
                concon.Close()
            Catch ex As Exception
                ' Any failure while reading, including a missing powers row, is shown as a message
                ' and the report still continues with whatever dt holds.
                MsgBox(ex.ToString)
            End Try
            If pp <> "EXCEL" Then
                ' Powers pages hold 30 dt rows; the page count uses the same rounding up as the
                ' simple list. Example: 61 rows give Int(61/30)=2, then 3 pages.
                rowPerPage = 30
                AddHandler PrintDoc.PrintPage, AddressOf Print_Operator_Powers
                totalRows = dt.Rows.Count
                totalPage = Int(totalRows / rowPerPage)
                If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1

                ' The powers layout draws up to x=1120, which needs a landscape page.
                PrintDoc.DefaultPageSettings.Landscape = True
            End If
        End If

        ' Resets paging before each output, since the PrintPage handlers leave curPage and curRow
        ' where the last page stopped.
        curPage = 1
        curRow = 0
        ' The empty check looks at the grid, not at dt, so an empty grid shows "No record found"
        ' for every style and output.
        If DGV.Rows.Count > 0 Then
            ' The preview form is given the document, the page count and this form with its grid
            ' to return to; this form stays disabled while the preview is open.
            If pp = "VIEW" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = PrintDoc
            ElseIf pp = "PRINT" Then
                PrintDoc.Print()
            ElseIf pp = "EXCEL" Then
                ' Excel output picks the export by style; a style other than the two listed writes
                ' nothing.
                If txtStyle.Text = "SIMPLE LIST" Then
                    ReportExport_SimpleList("excel")
                ElseIf txtStyle.Text = "POWERS" Then
                    ReportExport_Powers("excel")
                End If
            End If
        Else
            MsgBox("No record found")
        End If
    End Sub
    ''' <summary>
    ''' PrintPage handler for the simple list, called once per page. It draws the company header,
    ''' then rowPerPage grid rows starting at curRow, then sets e.HasMorePages and moves curPage and
    ''' curRow on. The layout spans x from 50 to 850.
    ''' </summary>
    Sub Print_Operator_SimpleList(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim PrintStr As String = String.Empty
        Dim Y As Double
        Dim wpen As Pen
        Dim BDrawBrush As SolidBrush
        Dim BPoint As Point, BPoint1 As Point
        Dim BFont As Font
        Dim BSize As SizeF
        Dim Myprnline As String = String.Empty
        ' The page number is right-aligned to x=800: the left edge is 50 plus 750 minus the text
        ' width.
        If totalPage > 0 Then
            Myprnline = "Page : " & curPage & " of " & totalPage
            BFont = New Font("Courier New", 8, FontStyle.Bold)
            BSize = e.Graphics.MeasureString(Myprnline, BFont)
            BDrawBrush = New SolidBrush(Color.Black)
            BPoint = New Point((50 + (750 - BSize.Width)), 10)
            e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)
        End If

        Y = 30
        BFont = New Font("Times New Roman", 20, FontStyle.Bold)
        BSize = e.Graphics.MeasureString(compname, BFont)
        BDrawBrush = New SolidBrush(Color.Blue)
        ' Header lines are centred over 800 units starting at x=50. Example: a text 200 units wide
        ' starts at 50+(800-200)/2=350.
        BPoint = New Point(50 + (800 - BSize.Width) / 2, Y)
        e.Graphics.DrawString(compname, BFont, BDrawBrush, BPoint)

        BFont = New Font("Courier New", 10, FontStyle.Regular)
        Y = Y + 30
        BSize = e.Graphics.MeasureString(companyadd, BFont)
        BDrawBrush = New SolidBrush(Color.Black)
        BPoint = New Point(50 + (800 - BSize.Width) / 2, Y)
        e.Graphics.DrawString(companyadd, BFont, BDrawBrush, BPoint)

        Y = Y + 20
        BSize = e.Graphics.MeasureString(companyAdd1, BFont)
        BDrawBrush = New SolidBrush(Color.Black)
        BPoint = New Point(50 + (800 - BSize.Width) / 2, Y)
        e.Graphics.DrawString(companyAdd1, BFont, BDrawBrush, BPoint)

        Y = Y + 20
        ' Phone and email share one line; Trim removes the space when either is empty.
        Myprnline = Trim(compphon & " " & compemail)
        BSize = e.Graphics.MeasureString(Myprnline, BFont)
        BDrawBrush = New SolidBrush(Color.Black)
        BPoint = New Point(50 + (800 - BSize.Width) / 2, Y)
        e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)


        Y = Y + 25
        Myprnline = "Operator List"
        BFont = New Font("Courier New", 10, FontStyle.Regular)
        BSize = e.Graphics.MeasureString(Myprnline, BFont)
        BDrawBrush = New SolidBrush(Color.Black)
        BPoint = New Point(50 + (800 - BSize.Width) / 2, Y)
        e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)

        wpen = New Pen(Color.Black, 1.0F)
        Y = Y + 20
        BPoint = New Point(50, Y)
        BPoint1 = New Point(800, Y)
        e.Graphics.DrawLine(wpen, BPoint, BPoint1)

        ' Heading positions are the column starts used by the rows below: serial at 50, name at
        ' 125, mobile at 425, branch at 550.
        Y = Y + 10
        BFont = New Font("Courier New", 12, FontStyle.Bold)
        Myprnline = "S.No."
        BSize = e.Graphics.MeasureString(Myprnline, BFont)
        BDrawBrush = New SolidBrush(Color.Black)
        BPoint = New Point(50, Y)
        e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)

        Myprnline = "NAME"
        BSize = e.Graphics.MeasureString(Myprnline, BFont)
        BDrawBrush = New SolidBrush(Color.Black)
        BPoint = New Point(125, Y)
        e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)

        Myprnline = "MOBILE"
        BSize = e.Graphics.MeasureString(Myprnline, BFont)
        BDrawBrush = New SolidBrush(Color.Black)
        BPoint = New Point(425, Y)
        e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)

        Myprnline = "BRANCH"
        BSize = e.Graphics.MeasureString(Myprnline, BFont)
        BDrawBrush = New SolidBrush(Color.Black)
        BPoint = New Point(550, Y)
        e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)

        Y = Y + 25
        BPoint = New Point(50, Y)
        BPoint1 = New Point(800, Y)
        e.Graphics.DrawLine(wpen, BPoint, BPoint1)
        ' Pulls Y back up 10 so that the first row, after its 18-unit step, sits 8 units below the
        ' heading rule.
        Y = Y - 10

        rowno = 0
        ' Continues from curRow, the first grid row not drawn on an earlier page. rowno counts the
        ' rows placed on this page.
        For i As Integer = curRow To DGV.Rows.Count - 1
            rowno = rowno + 1
            Y = Y + 18

            ' Group rows get 18 extra units of space and a bold italic font.
            If DGV.Item("userType", i).Value & String.Empty = "group" Then
                Y = Y + 18
                BFont = New Font("Arial", 10, FontStyle.Bold Or FontStyle.Italic)
                Myprnline = DGV.Item("srno", i).Value & String.Empty
                BSize = e.Graphics.MeasureString(Myprnline, BFont)
                BDrawBrush = New SolidBrush(Color.Black)
                ' Serial numbers are right-aligned to x=100. Example: a text 20 units wide starts
                ' at 50+(50-20)=80.
                BPoint = New Point(50 + (50 - BSize.Width), Y)
                e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)

                Myprnline = DGV.Item("username", i).Value & String.Empty
                BSize = e.Graphics.MeasureString(Myprnline, BFont)
                BDrawBrush = New SolidBrush(Color.Black)
                BPoint = New Point(125, Y)
                e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)
            Else
                BFont = New Font("Arial", 9, FontStyle.Regular)
                Myprnline = DGV.Item("srno", i).Value & String.Empty
                BSize = e.Graphics.MeasureString(Myprnline, BFont)
                BDrawBrush = New SolidBrush(Color.Black)
                BPoint = New Point(50 + (50 - BSize.Width), Y)
                e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)

                Myprnline = DGV.Item("username", i).Value & String.Empty
                BSize = e.Graphics.MeasureString(Myprnline, BFont)
                BDrawBrush = New SolidBrush(Color.Black)
                BPoint = New Point(125, Y)
                e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)

                Myprnline = DGV.Item("usermobile", i).Value & String.Empty
                BSize = e.Graphics.MeasureString(Myprnline, BFont)
                BDrawBrush = New SolidBrush(Color.Black)
                BPoint = New Point(425, Y)
                e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)

                Myprnline = DGV.Item("compshort", i).Value & String.Empty
                BSize = e.Graphics.MeasureString(Myprnline, BFont)
                BDrawBrush = New SolidBrush(Color.Black)
                BPoint = New Point(550, Y)
                e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)

            End If

            ' After rowPerPage rows the loop stops with curRow at the next row; otherwise curRow
            ' follows each row so it is right when the grid runs out.
            If rowno >= rowPerPage Then
                curRow = i + 1
                Exit For
            Else
                curRow = i + 1
            End If
        Next

        Y = Y + 25
        BPoint = New Point(50, Y)
        BPoint1 = New Point(800, Y)
        e.Graphics.DrawLine(wpen, BPoint, BPoint1)

        ' More pages follow while curPage is below the page count Report_Operator worked out from
        ' the grid rows, and the next page number is printed at the foot.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            Y = Y + 10
            BFont = New Font("Arial", 10, FontStyle.Regular)
            Myprnline = "Continue on Page " & curPage
            BSize = e.Graphics.MeasureString(Myprnline, BFont)
            BDrawBrush = New SolidBrush(Color.Black)
            BPoint = New Point((50 + (750 - BSize.Width)), Y)
            e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)
        Else
            Y = Y + 4
            BFont = New Font("Arial", 7, FontStyle.Regular)
            Myprnline = "**** End of document ****"
            BSize = e.Graphics.MeasureString(Myprnline, BFont)
            BDrawBrush = New SolidBrush(Color.Black)
            BPoint = New Point((50 + (750 - BSize.Width)), Y)
            e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)

            ' PrintReportDateTime "D" adds the date and "T" the date and time at the left of the
            ' last footer line; "N" adds nothing.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    Myprnline = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    Myprnline = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                BSize = e.Graphics.MeasureString(Myprnline, BFont)
                BDrawBrush = New SolidBrush(Color.Black)
                BPoint = New Point(50, Y)
                e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)
            End If
            ' Resetting on the last page lets the same document be printed again, for example from
            ' the preview, starting at page 1.
            curPage = 1
            curRow = 0
            e.HasMorePages = False
        End If

    End Sub
    ''' <summary>
    ''' PrintPage handler for the powers report, reading dt instead of the grid on a landscape page.
    ''' It uses the same header, paging and footer steps as the simple list, with the layout widened
    ''' to x=1120 and the three row types drawn differently.
    ''' </summary>
    Sub Print_Operator_Powers(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim PrintStr As String = String.Empty
        Dim Y As Double
        Dim wpen As Pen
        Dim BDrawBrush As SolidBrush
        Dim BPoint As Point, BPoint1 As Point
        Dim BFont As Font
        Dim BSize As SizeF
        Dim Myprnline As String = String.Empty
        ' The page number only appears when the report runs to more than one page.
        If totalPage > 1 Then
            Myprnline = "Page : " & curPage & " of " & totalPage
            BFont = New Font("Courier New", 10, FontStyle.Regular)
            BSize = e.Graphics.MeasureString(Myprnline, BFont)
            BDrawBrush = New SolidBrush(Color.Black)
            BPoint = New Point((50 + (1080 - BSize.Width)), 25)
            e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)
        End If

        Y = 30
        BFont = New Font("Times New Roman", 24, FontStyle.Bold)
        BSize = e.Graphics.MeasureString(compname, BFont)
        BDrawBrush = New SolidBrush(Color.Blue)
        ' Header lines are centred over 1120 units from x=50. Example: a text 320 units wide
        ' starts at 50+(1120-320)/2=450.
        BPoint = New Point(50 + (1120 - BSize.Width) / 2, Y)
        e.Graphics.DrawString(compname, BFont, BDrawBrush, BPoint)

        BFont = New Font("Arial", 10, FontStyle.Regular)
        Y = Y + 40
        BSize = e.Graphics.MeasureString(companyadd, BFont)
        BDrawBrush = New SolidBrush(Color.Black)
        BPoint = New Point(50 + (1120 - BSize.Width) / 2, Y)
        e.Graphics.DrawString(companyadd, BFont, BDrawBrush, BPoint)

        Y = Y + 20
        BSize = e.Graphics.MeasureString(companyAdd1, BFont)
        BDrawBrush = New SolidBrush(Color.Black)
        BPoint = New Point(50 + (1120 - BSize.Width) / 2, Y)
        e.Graphics.DrawString(companyAdd1, BFont, BDrawBrush, BPoint)

        Y = Y + 20
        BSize = e.Graphics.MeasureString(compphon, BFont)
        BDrawBrush = New SolidBrush(Color.Black)
        BPoint = New Point(50 + (1120 - BSize.Width) / 2, Y)
        e.Graphics.DrawString(compphon, BFont, BDrawBrush, BPoint)

        BFont = New Font("Courier New", 12, FontStyle.Regular)

        Y = Y + 30
        Myprnline = "Operator Power Report"
        BFont = New Font("Courier New", 14, FontStyle.Bold)
        BSize = e.Graphics.MeasureString(Myprnline, BFont)
        BDrawBrush = New SolidBrush(Color.Black)
        BPoint = New Point(50 + (1120 - BSize.Width) / 2, Y)
        e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)

        wpen = New Pen(Color.Black, 1.0F)
        Y = Y + 25
        BPoint = New Point(50, Y)
        BPoint1 = New Point(1120, Y)
        e.Graphics.DrawLine(wpen, BPoint, BPoint1)

        Y = Y + 5
        BFont = New Font("Courier New", 12, FontStyle.Bold)
        Myprnline = "S.No."
        BSize = e.Graphics.MeasureString(Myprnline, BFont)
        BDrawBrush = New SolidBrush(Color.Black)
        BPoint = New Point(50, Y)
        e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)

        Myprnline = "Description"
        BSize = e.Graphics.MeasureString(Myprnline, BFont)
        BDrawBrush = New SolidBrush(Color.Black)
        BPoint = New Point(125, Y)
        e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)

        Myprnline = "Option"
        BSize = e.Graphics.MeasureString(Myprnline, BFont)
        BDrawBrush = New SolidBrush(Color.Black)
        BPoint = New Point(750, Y)
        e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)

        Myprnline = "Choice"
        BSize = e.Graphics.MeasureString(Myprnline, BFont)
        BDrawBrush = New SolidBrush(Color.Black)
        BPoint = New Point(950, Y)
        e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)

        Y = Y + 20
        BPoint = New Point(50, Y)
        BPoint1 = New Point(1120, Y)
        e.Graphics.DrawLine(wpen, BPoint, BPoint1)
        Y = Y - 10

        Dim smalfont As New Font("Arial", 12, FontStyle.Bold)
        Dim rowno As Integer = 0
        ' Each dt row uses one 18-unit line and counts as one row against rowPerPage, whatever its
        ' type.
        For i As Integer = curRow To dt.Rows.Count - 1
            Dim dr As DataRow = dt.Rows(i)
            rowno = rowno + 1
            Y = Y + 18
            ' "user" rows show the account name in large bold at the left margin; "main" rows show
            ' the heading in italic at x=125; everything else is treated as a question row.
            If dr("tp") = "user" Then
                BFont = New Font("Arial", 14, FontStyle.Bold)
                Myprnline = dr("main")
                BSize = e.Graphics.MeasureString(Myprnline, BFont)
                BDrawBrush = New SolidBrush(Color.Black)
                BPoint = New Point(50, Y)
                e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)
            ElseIf dr("tp") = "main" Then
                BFont = New Font("Arial", 14, FontStyle.Italic)
                Myprnline = dr("main")
                BSize = e.Graphics.MeasureString(Myprnline, BFont)
                BDrawBrush = New SolidBrush(Color.Black)
                BPoint = New Point(125, Y)
                e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)
            Else
                BFont = New Font("Arial", 9, FontStyle.Bold)
                Myprnline = dr("srno")
                BSize = e.Graphics.MeasureString(Myprnline, BFont)
                BDrawBrush = New SolidBrush(Color.Black)
                ' Question numbers are right-aligned to x=110: 50 plus 60 minus the text width.
                BPoint = New Point(50 + (60 - BSize.Width), Y)
                e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)

                Myprnline = dr("sub")
                BSize = e.Graphics.MeasureString(Myprnline, BFont)
                BDrawBrush = New SolidBrush(Color.Black)
                BPoint = New Point(125, Y)
                e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)

                Myprnline = dr("opt")
                BSize = e.Graphics.MeasureString(Myprnline, BFont)
                BDrawBrush = New SolidBrush(Color.Black)
                BPoint = New Point(750, Y)
                e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)

                Myprnline = dr("choice")
                BSize = e.Graphics.MeasureString(Myprnline, BFont)
                BDrawBrush = New SolidBrush(Color.Black)
                BPoint = New Point(950, Y)
                e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)
            End If
            ' Only a full page moves curRow on. Report_Operator resets it to 0 before the next
            ' run, because this handler does not reset it on the last page.
            If rowno >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        Y = Y + 25
        BPoint = New Point(50, Y)
        BPoint1 = New Point(1120, Y)
        e.Graphics.DrawLine(wpen, BPoint, BPoint1)

        ' Same page-continuation rule as the simple list, with the footer text right-aligned to
        ' x=1120.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            Y = Y + 10
            BFont = New Font("Arial", 10, FontStyle.Regular)
            Myprnline = "Continue on Page " & curPage
            BSize = e.Graphics.MeasureString(Myprnline, BFont)
            BDrawBrush = New SolidBrush(Color.Black)
            BPoint = New Point((50 + (1070 - BSize.Width)), Y)
            e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)
        Else
            Y = Y + 1
            BFont = New Font("Arial", 7, FontStyle.Regular)
            Myprnline = "**** End of document ****"
            BSize = e.Graphics.MeasureString(Myprnline, BFont)
            BDrawBrush = New SolidBrush(Color.Black)
            BPoint = New Point((50 + (1070 - BSize.Width)), Y)
            e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    Myprnline = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    Myprnline = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                BSize = e.Graphics.MeasureString(Myprnline, BFont)
                BDrawBrush = New SolidBrush(Color.Black)
                BPoint = New Point(50, Y)
                e.Graphics.DrawString(Myprnline, BFont, BDrawBrush, BPoint)
            End If
            e.HasMorePages = False
        End If
    End Sub
    ''' <summary>
    ''' Writes the grid to a new Excel workbook through the interop library: four title rows, a
    ''' heading row, one row per grid row, a closing formatted row and a footer line. Open picks the
    ''' result: "excel" saves and shows the workbook, "pdf" exports the sheet, and any other value
    ''' ends Excel processes.
    ''' </summary>
    Public Sub ReportExport_SimpleList(ByVal Open As String)
        Dim oExcel As Excel.Application = New Excel.Application()
        Dim oBook As Excel.Workbook = Nothing
        Dim oSheet As Excel.Worksheet = Nothing
        Dim rowincrease As Integer = 0
        Dim colincrease As Integer = 1
        ' The date part is written as day-month-year with dashes. The reports folder under the
        ' application directory must already exist for SaveAs.
        Dim filename As String = "Operator_SimpleList_" & Format(Now.Date, "dd-MM-yyyy") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' The file name ends with hour, minute and second without leading zeros. Example: 9:05:07
        ' gives _9_5_7. Both paths start with Ledger_; the PDF one has no extension here.
        Dim FileSave As String = My.Application.Info.DirectoryPath & "\reports\Ledger_" & filename & ".xls"
        Dim PDFfileSave As String = My.Application.Info.DirectoryPath & "\reports\Ledger_" & filename
        Dim sumrowfrom As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            oBook = oExcel.Workbooks.Add
            oSheet = oBook.ActiveSheet
            ' Columns A to C hold serial, name and type.
            oSheet.Columns("A").ColumnWidth = 10
            oSheet.Columns("B").ColumnWidth = 40
            oSheet.Columns("C").ColumnWidth = 20

            ' colincrease is used as the row number and rowincrease as the column number
            ' throughout this method.
            rowincrease = 1
            colincrease = 1

            ' Rows 1 to 4 each put their text in column B and merge column C; FormatRow receives
            ' column 3 as the span.
            oSheet.Cells(colincrease, 3).MergeCells = True
            oSheet.Cells(colincrease, 2).Value = compname
            FormatRow(colincrease, 3, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 8)

            colincrease = colincrease + 1
            oSheet.Cells(colincrease, 3).MergeCells = True
            oSheet.Cells(colincrease, 2).Value = companyadd
            FormatRow(colincrease, 3, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            colincrease = colincrease + 1
            oSheet.Cells(colincrease, 3).MergeCells = True
            oSheet.Cells(colincrease, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(colincrease, 3, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            colincrease = colincrease + 1
            oSheet.Cells(colincrease, 3).MergeCells = True
            oSheet.Cells(colincrease, 2).Value = "Operator List"
            FormatRow(colincrease, 3, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' Both corners of this range are in column 1, so the autofit applies to column A.
            oSheet.Range(oSheet.Cells(colincrease, rowincrease), oSheet.Cells(colincrease, 1)).EntireColumn.AutoFit()

            rowincrease = 0


            ' Row 5 holds the three column headings.
            colincrease = colincrease + 1
            rowincrease = rowincrease + 1
            oSheet.Cells(colincrease, rowincrease).Value = " S.No. "
            FormatRow(colincrease, rowincrease, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            rowincrease = rowincrease + 1
            oSheet.Cells(colincrease, rowincrease).Value = "NAME"
            FormatRow(colincrease, rowincrease, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            rowincrease = rowincrease + 1
            oSheet.Cells(colincrease, rowincrease).Value = "TYPE"
            FormatRow(colincrease, rowincrease, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            ' One sheet row per grid row, from row 6. The serial is i+1 for every grid row, groups
            ' included, not the grid's own srno. Example: 3 grid rows fill rows 6 to 8.
            For i As Integer = 0 To DGV.Rows.Count - 1
                'increase to next row
                colincrease = colincrease + 1
                rowincrease = 0
                rowincrease = rowincrease + 1
                ' Text format stops Excel from converting the values as they are written.
                oSheet.Cells(colincrease, rowincrease).NumberFormat = "@"
                oSheet.Cells(colincrease, rowincrease).Value = i + 1
                FormatRow(colincrease, rowincrease, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                'increase to next column
                rowincrease = rowincrease + 1
                oSheet.Cells(colincrease, rowincrease).NumberFormat = "@"
                oSheet.Cells(colincrease, rowincrease).Value = DGV.Item("username", i).Value
                FormatRow(colincrease, rowincrease, oSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                'increase to next column
                rowincrease = rowincrease + 1
                oSheet.Cells(colincrease, rowincrease).NumberFormat = "@"
                oSheet.Cells(colincrease, rowincrease).Value = DGV.Item("userType", i).Value
                FormatRow(colincrease, rowincrease, oSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
            Next

            rowincrease = 0

            ' The row after the data gets heading-style formatting in all three columns, without
            ' text.
            colincrease = colincrease + 1
            rowincrease = rowincrease + 1
            FormatRow(colincrease, rowincrease, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            rowincrease = rowincrease + 1
            FormatRow(colincrease, rowincrease, oSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)

            rowincrease = rowincrease + 1
            FormatRow(colincrease, rowincrease, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            ' The footer line goes three rows below the closing row, merged across the three
            ' columns.
            colincrease = colincrease + 3
            rowincrease = 0
            rowincrease = rowincrease + 1
            oSheet.Cells(colincrease, 1).FONT.Name = "Courier New"
            oSheet.Cells(colincrease, 1).Value = "Our software: Contoso 0000000000"
            FormatRow_Merge(colincrease, 1, oSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' Only "excel" saves the workbook and leaves Excel visible for the user.
            If Open = "excel" Then
                oBook.SaveAs(FileSave)
                oExcel.Visible = True
            ElseIf Open = "pdf" Then
                ' Publishes the sheet as a PDF at minimum quality with document properties,
                ' ignoring print areas, pages 1 to 10 only, and opens it when finished.
                oSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, PDFfileSave, Excel.XlFixedFormatQuality.xlQualityMinimum,
                                    True, True, 1, 10, True)
            Else
                ' Any other Open value ends every running process named EXCEL, not only the one
                ' started here.
                For Each hWnd As Process In Process.GetProcesses
                    If hWnd.ProcessName = "EXCEL" Then
                        hWnd.Kill()
                    End If
                Next
            End If
            ' On failure the Catch block quits Excel and releases the COM objects. The Finally
            ' block just drops the references.
            releaseObject(oExcel)
            releaseObject(oBook)
            releaseObject(oSheet)

        Catch ex As Exception
            MsgBox(ex.ToString)
            If oSheet IsNot Nothing Then releaseObject(oSheet)
            If oBook IsNot Nothing Then releaseObject(oBook)
            oExcel.DisplayAlerts = False
            oExcel.Quit()
            releaseObject(oExcel)
        Finally
            ' Runs in both outcomes: clears the local references and puts the cursor back.
            oExcel = Nothing
            oBook = Nothing
            oSheet = Nothing
            rowincrease = Nothing
            colincrease = Nothing
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    ''' <summary>
    ''' Same workbook steps as ReportExport_SimpleList, but reads dt rows and uses four columns:
    ''' serial, description, option and choice. dt must already hold the powers report, which
    ''' Report_Operator builds before calling this with "excel".
    ''' </summary>
    Public Sub ReportExport_Powers(ByVal Open As String)
        Dim oExcel As Excel.Application = New Excel.Application()
        Dim oBook As Excel.Workbook = Nothing
        Dim oSheet As Excel.Worksheet = Nothing
        Dim rowincrease As Integer = 0
        Dim colincrease As Integer = 1
        Dim filename As String = "Operator_Powers_" & Format(Now.Date, "dd-MM-yyyy") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        Dim FileSave As String = My.Application.Info.DirectoryPath & "\reports\Ledger_" & filename & ".xls"
        Dim PDFfileSave As String = My.Application.Info.DirectoryPath & "\reports\Ledger_" & filename
        Dim sumrowfrom As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            oBook = oExcel.Workbooks.Add
            oSheet = oBook.ActiveSheet
            ' Column C is given two widths in a row; the second one, 25, is the one that stays.
            oSheet.Columns("A").ColumnWidth = 10
            oSheet.Columns("B").ColumnWidth = 100
            oSheet.Columns("C").ColumnWidth = 60
            oSheet.Columns("C").ColumnWidth = 25

            rowincrease = 1
            colincrease = 1

            ' Title rows span four columns here, because column D holds the choice.
            oSheet.Cells(colincrease, 4).MergeCells = True
            oSheet.Cells(colincrease, 2).Value = compname
            FormatRow(colincrease, 4, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 8)

            colincrease = colincrease + 1
            oSheet.Cells(colincrease, 4).MergeCells = True
            oSheet.Cells(colincrease, 2).Value = companyadd
            FormatRow(colincrease, 4, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            colincrease = colincrease + 1
            oSheet.Cells(colincrease, 4).MergeCells = True
            oSheet.Cells(colincrease, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(colincrease, 4, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            colincrease = colincrease + 1
            oSheet.Cells(colincrease, 4).MergeCells = True
            oSheet.Cells(colincrease, 2).Value = "Operator List"
            FormatRow(colincrease, 4, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            oSheet.Range(oSheet.Cells(colincrease, rowincrease), oSheet.Cells(colincrease, 1)).EntireColumn.AutoFit()

            rowincrease = 0


            colincrease = colincrease + 1
            rowincrease = rowincrease + 1
            oSheet.Cells(colincrease, rowincrease).Value = " S.No. "
            FormatRow(colincrease, rowincrease, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            rowincrease = rowincrease + 1
            oSheet.Cells(colincrease, rowincrease).Value = "DESCRIPTION"
            FormatRow(colincrease, rowincrease, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            rowincrease = rowincrease + 1
            oSheet.Cells(colincrease, rowincrease).Value = "OPION"
            FormatRow(colincrease, rowincrease, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            rowincrease = rowincrease + 1
            oSheet.Cells(colincrease, rowincrease).Value = "CHOICE"
            FormatRow(colincrease, rowincrease, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            ' One sheet row per dt row, in dt order, starting below the heading row.
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim dr As DataRow = dt.Rows(i)
                ' "main" and "user" rows get their own layout, in column B. "sub" rows take the
                ' four-column path below.
                If dr("tp") = "main" Or dr("tp") = "user" Then
                    'increase to next row
                    colincrease = colincrease + 1
                    rowincrease = 0
                    rowincrease = rowincrease + 2

                    oSheet.Cells(colincrease, rowincrease).NumberFormat = "@"
                    oSheet.Cells(colincrease, rowincrease).Value = dr("main")
                    FormatRow(colincrease, rowincrease, oSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.White, 5)
                Else
                    ' Question rows fill columns A to D with the number, question text, option and
                    ' choice, all as text.
                    colincrease = colincrease + 1
                    rowincrease = 0
                    rowincrease = rowincrease + 1
                    oSheet.Cells(colincrease, rowincrease).NumberFormat = "@"
                    oSheet.Cells(colincrease, rowincrease).Value = dr("srno")
                    FormatRow(colincrease, rowincrease, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    rowincrease = rowincrease + 1
                    oSheet.Cells(colincrease, rowincrease).NumberFormat = "@"
                    oSheet.Cells(colincrease, rowincrease).Value = dr("sub")
                    FormatRow(colincrease, rowincrease, oSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    rowincrease = rowincrease + 1
                    oSheet.Cells(colincrease, rowincrease).NumberFormat = "@"
                    oSheet.Cells(colincrease, rowincrease).Value = dr("opt")
                    FormatRow(colincrease, rowincrease, oSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    rowincrease = rowincrease + 1
                    oSheet.Cells(colincrease, rowincrease).NumberFormat = "@"
                    oSheet.Cells(colincrease, rowincrease).Value = dr("choice")
                    FormatRow(colincrease, rowincrease, oSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                End If

            Next

            rowincrease = 0

            colincrease = colincrease + 1
            rowincrease = rowincrease + 1
            FormatRow(colincrease, rowincrease, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            rowincrease = rowincrease + 1
            FormatRow(colincrease, rowincrease, oSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)

            rowincrease = rowincrease + 1
            FormatRow(colincrease, rowincrease, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            colincrease = colincrease + 3
            rowincrease = 0
            rowincrease = rowincrease + 1
            oSheet.Cells(colincrease, 1).FONT.Name = "Courier New"
            oSheet.Cells(colincrease, 1).Value = "Our software: Contoso 0000000000"
            FormatRow_Merge(colincrease, 1, oSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' The output choices and clean-up are the same as in ReportExport_SimpleList.
            If Open = "excel" Then
                oBook.SaveAs(FileSave)
                oExcel.Visible = True
            ElseIf Open = "pdf" Then
                oSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, PDFfileSave, Excel.XlFixedFormatQuality.xlQualityMinimum,
                                    True, True, 1, 10, True)
            Else
                For Each hWnd As Process In Process.GetProcesses
                    If hWnd.ProcessName = "EXCEL" Then
                        hWnd.Kill()
                    End If
                Next
            End If
            releaseObject(oExcel)
            releaseObject(oBook)
            releaseObject(oSheet)

        Catch ex As Exception
            MsgBox(ex.ToString)
            If oSheet IsNot Nothing Then releaseObject(oSheet)
            If oBook IsNot Nothing Then releaseObject(oBook)
            oExcel.DisplayAlerts = False
            oExcel.Quit()
            releaseObject(oExcel)
        Finally
            oExcel = Nothing
            oBook = Nothing
            oSheet = Nothing
            rowincrease = Nothing
            colincrease = Nothing
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    ''' <summary>
    ''' Removes the current row's account from login and powers on the login connection, then its
    ''' butpath and uSet rows on the main connection. The four deletes run one after another without
    ''' a transaction; if a later one throws, the earlier deletes stay done. The caller runs
    ''' userload afterwards to refresh the grid.
    ''' </summary>
    Sub DeleteUser()
        Dim concon As New OleDbConnection
        concon.ConnectionString = connectionStringLogin
        concon.Open()
        Dim selectS As New OleDbCommand
        selectS.Connection = concon
        selectS.CommandText = "delete from login where id=" & Val(DGV.Item("userid", DGV.CurrentRow.Index).Value)
        selectS.ExecuteNonQuery()

        selectS.CommandText = "delete from powers where userid=" & Val(DGV.Item("userid", DGV.CurrentRow.Index).Value)
        selectS.ExecuteNonQuery()

        concon.Close()

        'companyset delete
        Dim concon1 As New OleDbConnection
        ' butpath and uSet live on the connection given by connectionString, not the login one, so
        ' a second connection is opened.
        concon1.ConnectionString = connectionString
        concon1.Open()
        Dim selectS1 As New OleDbCommand
        selectS1.Connection = concon1
        selectS1.CommandText = "delete from butpath where usid=" & Val(DGV.Item("userid", DGV.CurrentRow.Index).Value)
        selectS1.ExecuteNonQuery()
        selectS1.CommandText = "delete from uSet where uid=" & Val(DGV.Item("userid", DGV.CurrentRow.Index).Value)
        selectS1.ExecuteNonQuery()
        concon1.Close()
    End Sub
    ''' <summary>
    ''' Shows the current account's compid values from udt in LblDetail, sorted, each preceded by a
    ''' space. Example: compids 2 and 5 give " 2 5".
    ''' </summary>
    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        Me.LblDetail.Text = String.Empty
        If udt.Rows.Count > 0 And DGV.Rows.Count > 0 Then
            Try
                ' While rows are still being added, the userid cell can be empty, which leaves the
                ' filter as "userid=" with no value; the exception is caught and the label stays
                ' empty.
                For Each ur As DataRow In udt.Select("userid=" & DGV.Item("userid", DGV.CurrentRow.Index).Value, "compid")
                    LblDetail.Text += " " & ur("compid")
                Next
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Button form of F2: opens NewUserForm for a new user.
    ''' </summary>
    Private Sub BtnUser_Click(sender As Object, e As EventArgs) Handles BtnUser.Click
        Me.Enabled = False
        NewUserForm.meLoadAs = "new"

        If Trim(DGV.Item("userType", DGV.CurrentRow.Index).Value & String.Empty) = "user" Then
            NewUserForm.KeyPressUserFromList = DGV.Item("username", DGV.CurrentRow.Index).Value
        End If
        NewUserForm.txtName.Focus()
        NewUserForm.MyUserType = "user"
        NewUserForm.Show()
    End Sub

    ''' <summary>
    ''' Button form of F4: opens NewUserForm for a new group.
    ''' </summary>
    Private Sub BtnGroup_Click(sender As Object, e As EventArgs) Handles BtnGroup.Click
        Me.Enabled = False
        NewUserForm.meLoadAs = "new"

        If Trim(DGV.Item("userType", DGV.CurrentRow.Index).Value & String.Empty) = "user" Then
            NewUserForm.KeyPressUserFromList = DGV.Item("username", DGV.CurrentRow.Index).Value
        End If
        NewUserForm.txtName.Focus()
        NewUserForm.MyUserType = "group"
        NewUserForm.Show()
    End Sub

    ''' <summary>
    ''' Returns control to whichever form meLoadFrom names; an unmatched name does nothing, and this
    ''' form stays open.
    ''' </summary>
    Private Sub BtnCLose_Click(sender As Object, e As EventArgs) Handles BtnCLose.Click
        ' From mainform, loadframe runs after this form closes, then mainform is re-enabled,
        ' activated and its first button focused.
        If meLoadFrom = "mainform" Then
            ShadowForm1.Close()
            Me.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        ElseIf meLoadFrom = "DailyDayMonthBillWiseReportForm" Then
            ShadowForm1.Close()
            Me.Close()
            DailyDayMonthBillWiseReportForm.Enabled = True
            DailyDayMonthBillWiseReportForm.txtOperator.Text = "All"
            DailyDayMonthBillWiseReportForm.btnPreviewReport.Focus()
        ElseIf meLoadFrom = "OperatorLogBookForm" Then
            ShadowForm1.Close()
            Me.Close()
            OperatorLogBookForm.Enabled = True
            OperatorLogBookForm.txtOperator.Text = "ALL"
            OperatorLogBookForm.txtCompCode.Focus()
        ElseIf meLoadFrom = "RentReportsForm" Then
            ShadowForm1.Close()
            Me.Close()
            RentReportsForm.Enabled = True
            RentReportsForm.txtOperator.Text = "ALL"
            RentReportsForm.btnPreviewReport.Focus()
        ElseIf meLoadFrom = "DailyMrReportForm" Then
            ShadowForm1.Close()
            Me.Close()
            DailyMrReportForm.Enabled = True
            DailyMrReportForm.txtOperator.Text = "ALL"
            DailyMrReportForm.btnPreviewReport.Focus()
        ElseIf meLoadFrom = "FacultySalaryReportForm" Then
            ShadowForm1.Close()
            Me.Close()
            FacultySalaryReportForm.Enabled = True
            FacultySalaryReportForm.txtOperator.Text = "ALL"
            FacultySalaryReportForm.btnPreviewReport.Focus()
        ElseIf meLoadFrom = "DoctorReportForm" Then
            ShadowForm1.Close()
            Me.Close()
            DoctorReportForm.Enabled = True
            DoctorReportForm.txtOperator.Text = "ALL"
            DoctorReportForm.btnPreviewReport.Focus()
        End If
    End Sub
End Class
