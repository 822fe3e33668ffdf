''' <summary>
''' Enters or edits one row of the hsnmst table (code type, code, details, GST %) and writes it to
''' every company database matched in CompDT. When meLoadAs is "new", a save finds one nid above the
''' highest across the matched databases, inserts the row into each, logs it and clears the form for
''' another entry. Any other meLoadAs updates the row whose nid equals myNid in each matched
''' database, logs both new and old values, then closes. Load_Detail fills the boxes and the old*
''' fields from the current database by myNid. Quitting re-enables the caller named by meLoadFrom,
''' reloads its list when myChanges is set, and closes this form with the top shadow form.
''' </summary>
Public Class HsnSacEntryForm

    ''' <summary>
    ''' Only the exact string "new" selects insert mode in btnSaveEmail_Click and Add_HSNSAC; any
    ''' other value, including empty, means modify.
    ''' </summary>
    Public meLoadAs As String
    ''' <summary>
    ''' btnQuit_Click compares this form's Name with DoctorListForm and HsnSacListForm to pick which
    ''' list to restore; for any other caller, quitting does nothing.
    ''' </summary>
    Public meLoadFrom As Form
    ''' <summary>
    ''' Key of the row being edited: Load_Detail reads by it and the update uses it in its where
    ''' clause. Reset to 0 after each save in new mode.
    ''' </summary>
    Public myNid As Double
    Public MyImagePath As String

    Dim meEntryBy As String
    Dim meEntryDate As String
    ''' <summary>
    ''' Set by every completed Add_HSNSAC call; tells btnQuit_Click to reload the calling list.
    ''' </summary>
    Dim myChanges As Boolean

    ''' <summary>
    ''' Values as read by Load_Detail, kept so the second modify log entry records what the row held
    ''' before the update; they stay empty if Load_Detail found no row.
    ''' </summary>
    Dim oldCodetype As String = String.Empty
    Dim oldCode As String = String.Empty
    Dim oldDetail As String = String.Empty
    Dim oldGST As String = String.Empty

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub HsnSacEntryForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call AlignMe()
        Call SetDefaultText()

    End Sub

    Private Sub AlignMe()
        Me.Width = 737
        Me.Height = 262
        ' Centres the form in the mainwidth by mainheight area; e.g. a mainwidth of 1337 gives
        ' Left = (1337 - 737) / 2 = 300.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2
    End Sub

    Private Sub SetDefaultText()

        txtCode.Text = ""
        txtDetail.Text = ""
        txtGST.Text = ""

        ' Code type starts as Goods; txtCodeType_KeyPress passes Goods and Service as its choices.
        txtCodeType.Text = "Goods"

    End Sub

    Private Sub txtEmail_Enter(sender As Object, e As System.EventArgs) Handles txtDetail.Enter, _
                                                                                  txtCode.Enter, txtGST.Enter, _
                                                                                 txtCodeType.Enter
        ' Highlights the focused box in white on blue; the Leave handler sets blue on white smoke.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtEmail_Leave(sender As Object, e As System.EventArgs) Handles txtDetail.Leave, _
                                                                                  txtCode.Leave, txtGST.Leave, _
                                                                                 txtCodeType.Leave

        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Blue

    End Sub

    Private Sub txtEmail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
                                                                                txtDetail.KeyDown, _
                                                                                txtCode.KeyDown, txtGST.KeyDown, _
                                                                                txtCodeType.KeyDown
        ' Escape quits through the same path as the Quit button; Enter and Up move focus forward
        ' or back by sending Tab or Shift+Tab.
        Select Case e.KeyCode
            Case Keys.Escape
                Call btnQuit_Click(btnQuit, New System.EventArgs())
            Case Keys.Enter
                SendKeys.Send("{Tab}")
            Case Keys.Up
                SendKeys.Send("+{Tab}")
        End Select
    End Sub

    Private Sub txtCodeType_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodeType.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' Hands the key code, this box and the comma-separated choices Goods and Service to
        ' ChangeTextForAll.
        Call ChangeTextForAll(Me, KeyAscii, sender, "Goods,Service")
    End Sub

    Private Sub btnSaveEmail_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveEmail.Enter, _
                                                                                                btnQuit.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnSaveEmail_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveEmail.Leave, _
                                                                                                btnQuit.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
        If sender.ToString().Length = 0 Then sender.Focus()
    End Sub

    Private Sub btnSaveEmail_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles btnSaveEmail.KeyDown, btnQuit.KeyDown
        ' Escape on either button quits the same way as from the text boxes.
        If e.KeyCode = Keys.Escape Then
            Call btnQuit_Click(btnQuit, New System.EventArgs())
        End If
    End Sub

    Private Sub btnSaveEmail_Click(sender As Object, e As System.EventArgs) Handles btnSaveEmail.Click

        ' Code and GST must both be non-blank after trimming; details may be empty.
        If txtGST.Text.Trim.Length > 0 And txtCode.Text.Trim.Length > 0 Then
            Call Add_HSNSAC()
            ' In new mode the form stays open with fields reset for another entry; in modify mode
            ' the save closes the form through the quit path, so the list is reloaded.
            If meLoadAs = "new" Then
                myNid = 0
                Call SetDefaultText()
                txtCodeType.Focus()
            Else
                Call btnQuit_Click(btnQuit, New System.EventArgs())
            End If
        Else
            MsgBox("Code and GST % is Compulsory")
            txtCode.Focus()
        End If

    End Sub

    Private Sub btnQuit_Click(sender As Object, e As System.EventArgs) Handles btnQuit.Click

        ' Each branch re-enables the caller, reloads its list if myChanges is set, focuses its
        ' grid, then closes this form and the top shadow form and steps IndexShadow down by one.
        If meLoadFrom.Name = DoctorListForm.Name Then
            DoctorListForm.Enabled = True
            If myChanges = True Then DoctorListForm.load_DoctorList()
            DoctorListForm.DGV.Focus()
            Me.Close()
            newShadowForm(IndexShadow).Close()
            IndexShadow = IndexShadow - 1
        ElseIf meLoadFrom.Name = HsnSacListForm.Name Then
            ' The HSN list is reached through newHSNSACList at hsnIndex, not through the default
            ' form instance.
            If myChanges = True Then newHSNSACList(hsnIndex).load_HSNLIST()
            newHSNSACList(hsnIndex).Enabled = True
            newHSNSACList(hsnIndex).DGV.Focus()
            Me.Close()
            newShadowForm(IndexShadow).Close()
            IndexShadow = IndexShadow - 1
        End If

    End Sub

    ''' <summary>
    ''' Returns the highest nid plus one in the database of constr, e.g. a top nid of 41 gives
    ''' 42. If hsnmst is empty it returns 3.
    ''' </summary>
    Function Get_NewId(ByVal constr As String) As Double

        ' Opens its own connection to constr, so each company database is queried separately.
        Dim conn As New OleDb.OleDbConnection
        Dim cmd As New OleDb.OleDbCommand
        Dim da As OleDb.OleDbDataAdapter
        Dim dt As DataTable
        Dim NewId As Double = 3

        conn.ConnectionString = constr
        conn.Open()

        cmd = New OleDb.OleDbCommand
        cmd.Connection = conn

        ' Sorting descending and taking the top row gives the current highest nid, or no row when
        ' the table is empty.
        cmd.CommandText = "select top 1 nid from hsnmst order by nid desc "

        da = New OleDb.OleDbDataAdapter(cmd)
        dt = New DataTable
        da.Fill(dt)
        conn.Close()

        If dt.Rows.Count > 0 Then
            NewId = dt.Rows(0).Item("nid") + 1
        End If

        Return NewId

    End Function

    Sub Add_HSNSAC()

        Dim conn As New OleDb.OleDbConnection
        Dim cmd As New OleDb.OleDbCommand
        Dim sqlstr As String

        ' Both branches pick target databases the same way: rows of CompDT matching myFilter, with
        ' each row's id swapped into the connection string.
        If meLoadAs = "new" Then

            Dim myFilter As String = String.Empty
            ' With a common database, companies are matched by the current financial-year start
            ' and end formatted as dd-MM-yyyy; otherwise only the row whose id is compid. Both
            ' also require type 'ZZZZZYYYY'.
            If commonDatabase Then
                myFilter = "compfrom='" & Format(financialyearfrom, "dd-MM-yyyy") & "' and compto='" & Format(financialyearto, "dd-MM-yyyy") & "'" & " AND type='ZZZZZYYYY'"
            Else
                myFilter = "id='" & compid & "' and type='ZZZZZYYYY'"
            End If

            Dim SR() As DataRow
            ' If no row matches, no insert or update runs, but the log entries and myChanges are
            ' still written.
            SR = CompDT.Select(myFilter)

            ' Keeps the largest Get_NewId result and never goes below 3; e.g. top nids of 41 and
            ' 57 in two databases give 58 for both inserts.
            Dim newNid As Double = 3
            For Each row As DataRow In SR
                ' The server form of the connection string names databases hms_ followed by the
                ' id, the other form hms- followed by the id; the current compid is replaced by
                ' the row's id.
                newNid = Math.Max(newNid, Get_NewId(If(DataFrom = "server", Replace(connectionString, "hms_" & compid, "hms_" & row("id")), Replace(connectionString, "hms-" & compid, "hms-" & row("id")))))
            Next row

            ' A second pass is needed because the shared nid must be known before any insert runs.
            For Each row As DataRow In SR

                Dim myConstr As String
                If DataFrom = "server" Then
                    myConstr = Replace(connectionString, "hms_" & compid, "hms_" & row("id"))
                Else
                    myConstr = Replace(connectionString, "hms-" & compid, "hms-" & row("id"))
                End If
                conn = New OleDb.OleDbConnection
                conn.ConnectionString = myConstr
                conn.Open()
                ' Finally closes each connection even when the insert throws; the exception still
                ' propagates, so later databases get no insert and nothing is logged.
                Try

                cmd = New OleDb.OleDbCommand
                Dim sqlstr1 As String
                Dim cmd1 As OleDb.OleDbCommand

                sqlstr1 = "insert into hsnmst(nid,codetype,code,details,gst,ceby,cedt,cmby,cmdt) values(?,?,?,?,?,?,?,?,?)"
                cmd1 = New OleDb.OleDbCommand
                cmd1.Connection = conn
                cmd1.CommandText = sqlstr1

                ' The same nid, one above the highest across all matched databases, is used for
                ' each company row.
                cmd1.Parameters.AddWithValue("@nid", newNid)
                cmd1.Parameters.AddWithValue("@codetype", txtCodeType.Text)
                cmd1.Parameters.AddWithValue("@code", txtCode.Text)
                cmd1.Parameters.AddWithValue("@details", txtDetail.Text)
                cmd1.Parameters.AddWithValue("@gst", txtGST.Text)
                ' Creator name and date are stored through EncryptDecrypt.EncryptData; the
                ' modifier fields start empty.
                cmd1.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                cmd1.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Today.Date))
                cmd1.Parameters.AddWithValue("@cmby", "")
                cmd1.Parameters.AddWithValue("@cmdt", "")
                cmd1.ExecuteNonQuery()
                Finally
                    conn.Close()
                End Try

            Next row

            'UserLogBook
            Dim UlB As New UserLogBookClass
            ' Logs the new entry through LogIn_LogOut, mapping code to TranNo, GST to TranDt, code
            ' type to TranStatus and details to TranParty.
            With UlB
                .WorkType = "New"
                .Ext = compid
                '--Short Word or Details are compulsory----------------------
                .TranType = "HSN-New"
                '--Short Word or Details are compulsory----------------------
                .TranNo = txtCode.Text
                .TranDt = txtGST.Text
                .TranAmt = ""
                '--Short Word or Details are compulsory----------------------
                .TranStatus = txtCodeType.Text
                .TranParty = txtDetail.Text
                '--Short Word or Details are compulsory----------------------
                .Misc1 = ""
                .Misc2 = ""
                .Misc3 = ""
                .Misc4 = ""
                Call LogIn_LogOut(UlB)
            End With

        Else

            Dim myFilter As String = String.Empty
            If commonDatabase Then
                myFilter = "compfrom='" & Format(financialyearfrom, "dd-MM-yyyy") & "' and compto='" & Format(financialyearto, "dd-MM-yyyy") & "'" & " AND type='ZZZZZYYYY'"
            Else
                myFilter = "id='" & compid & "' and type='ZZZZZYYYY'"
            End If

            Dim SR() As DataRow
            SR = CompDT.Select(myFilter)
            ' Updates the row with nid myNid in each matched database, so the same nid must
            ' identify this entry in all of them, as the insert path arranges.
            For Each row As DataRow In SR

                Dim myConstr As String
                If DataFrom = "server" Then
                    myConstr = Replace(connectionString, "hms_" & compid, "hms_" & row("id"))
                Else
                    myConstr = Replace(connectionString, "hms-" & compid, "hms-" & row("id"))
                End If
                conn = New OleDb.OleDbConnection
                conn.ConnectionString = myConstr
                conn.Open()
                Try

                ' OleDb parameters are positional, so they must be added in the order of the
                ' question marks: the six set values first, then nid for the where clause.
                sqlstr = "update hsnmst set " & _
                                            "codetype=?," & _
                                            "code=?," & _
                                            "details=?," & _
                                            "gst=?," & _
                                            "cmby=?," & _
                                            "cmdt=?" & _
                                            " where nid=?"
                cmd = New OleDb.OleDbCommand
                cmd.Connection = conn
                cmd.CommandText = sqlstr

                cmd.Parameters.AddWithValue("@codetype", txtCodeType.Text)
                cmd.Parameters.AddWithValue("@code", txtCode.Text)
                cmd.Parameters.AddWithValue("@details", txtDetail.Text)
                cmd.Parameters.AddWithValue("@gst", txtGST.Text)
                ' Modifier name and date are encrypted like the creation ones; the creation fields
                ' are left untouched.
                cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(currentuserNAME))
                cmd.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(Today.Date))
                cmd.Parameters.AddWithValue("@nid", myNid)
                cmd.ExecuteNonQuery()
                Finally
                    conn.Close()
                End Try
            Next row

                'UserLogBook
                Dim UlB As New UserLogBookClass
                ' Two modify entries are logged: this one with the new values, then one with the
                ' old values read by Load_Detail.
                With UlB
                    .WorkType = "Modify"
                    .Ext = compid
                    '--Short Word or Details are compulsory----------------------
                    .TranType = "HSN-Modify"
                    '--Short Word or Details are compulsory----------------------
                    .TranNo = txtCode.Text
                    .TranDt = txtGST.Text
                    .TranAmt = ""
                    '--Short Word or Details are compulsory----------------------
                    .TranStatus = txtCodeType.Text
                    .TranParty = txtDetail.Text
                    '--Short Word or Details are compulsory----------------------
                    .Misc1 = ""
                    .Misc2 = ""
                    .Misc3 = ""
                    .Misc4 = ""
                    Call LogIn_LogOut(UlB)
                End With
                'UserLogBook
                Call LogIn_LogOut(New UserLogBookClass With {.WorkType = "Modify", _
                             .Ext = compid, _
                             .TranType = "HSN-Modify", _
                             .TranNo = oldCode, _
                             .TranDt = oldGST, _
                             .TranAmt = "", _
                             .TranStatus = oldCodetype, _
                             .TranParty = oldDetail, _
                             .Misc1 = "", _
                             .Misc2 = "", _
                             .Misc3 = "", _
                             .Misc4 = ""})

        End If
        ' Set even when no database matched, so quitting still reloads the list.
        myChanges = True

    End Sub

    Sub Load_Detail()

        Dim conn As New OleDb.OleDbConnection
        Dim cmd As New OleDb.OleDbCommand
        Dim da As OleDb.OleDbDataAdapter
        Dim dt As DataTable
        Dim dr As DataRow

        ' Reads only from the current connectionString, not from each matched company database.
        conn.ConnectionString = connectionString
        conn.Open()

        cmd = New OleDb.OleDbCommand
        cmd.Connection = conn
        cmd.CommandText = "select * from hsnmst where nid=?"
        cmd.Parameters.AddWithValue("@nid", myNid)

        da = New OleDb.OleDbDataAdapter(cmd)

        dt = New DataTable
        da.Fill(dt)
        conn.Close()

        ' If no row has myNid, the boxes and old values keep their previous contents.
        If dt.Rows.Count > 0 Then
            dr = dt.Rows(0)

            txtCodeType.Text = dr.Item("codetype")
            txtCode.Text = dr.Item("code")
            txtDetail.Text = dr.Item("details")
            txtGST.Text = dr.Item("gst")

            oldCodetype = dr.Item("codetype")
            oldCode = dr.Item("code")
            oldDetail = dr.Item("details")
            oldGST = dr.Item("gst")
        End If


    End Sub

    Private Sub txtGST_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGST.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' Lets through only digits 0-9 (codes 48 to 57), the dot (46) and backspace (8); any other
        ' key is swallowed by setting Handled.
        If (KeyAscii < 48 Or KeyAscii > 57) _
                         And KeyAscii <> 46 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub LblClose_MouseHover(sender As Object, e As System.EventArgs) Handles LblClose.MouseHover
        ' Hover enlarges the close label to 18 point bold, white on red; the MouseLeave handler
        ' restores 17 point regular, yellow on the title's colour.
        LblClose.BackColor = Color.Red
        LblClose.ForeColor = Color.White
        LblClose.Font = New Font("Arial", 18, FontStyle.Bold)
    End Sub

    Private Sub LblClose_MouseLeave(sender As Object, e As System.EventArgs) Handles LblClose.MouseLeave
        LblClose.BackColor = lblTitle.BackColor
        LblClose.ForeColor = Color.Yellow
        LblClose.Font = New Font("Arial", 17, FontStyle.Regular)
    End Sub

    Private Sub LblClose_Click(sender As Object, e As System.EventArgs) Handles LblClose.Click
        ' Sending Escape lets a focused text box or button run the quit path through its KeyDown
        ' handler.
        SendKeys.Send("{Esc}")
    End Sub
End Class
