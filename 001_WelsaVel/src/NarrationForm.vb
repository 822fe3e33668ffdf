' Shows a pick-list of narration texts in a grid and returns the chosen text to the voucher or
' single-entry form that opened it. The grid is filled in one of three modes, picked by
' uset_NarrIndex: "A" loads saved narrations from supportall, "S" loads remarks already used for
' the party in myPartyCode, and "P" loads the in-memory oldRemark lists. F11 cycles the mode as
' A→S→P→A. In mode "A", a small panel adds and edits entries, and Delete removes them; after each
' change the grid is rebuilt through load_NARRATION. Enter, a numpad digit or a typed search
' copies the sname text into meFocusTo, re-enables the caller and closes this form.
Imports System.Data.OleDb

Public Class NarrationForm
    ''' <summary>
    ''' Decides which caller form is re-enabled on close; only "VoucherEntryForm" and
    ''' "AccountSingleEntryForm" are acted on.
    ''' </summary>
    Public meCallFrom As String
    ''' <summary>
    ''' Late-bound control that receives the chosen text through its TEXT property and gets focus
    ''' back.
    ''' </summary>
    Public meFocusTo As Object
    ''' <summary>
    ''' Set to "new" by F2 or "edit" by F3; the Enter key on txtNarr uses it to choose add_Narr or
    ''' edit_Narr.
    ''' </summary>
    Public loadFor As String
    ''' <summary>
    ''' Code of the row that edit_Narr updates or del_Narr deletes, read from the hidden code
    ''' column.
    ''' </summary>
    Public myNarrCode As String
    Public myPartyCode As String 'only for Party Nicknames

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        ' The form opens inside MainMdi, and mainform is shown before this form's Load runs.
        Me.MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

    Public Sub load_NARRATION()
        DGV.Rows.Clear()
        DGV.Columns.Clear()
        ' The grid is fully rebuilt on every call, so the columns always match the mode that was
        ' loaded last.
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Dim dts As String = String.Empty
        ' Only NARRN rows that have a narration text are listed, sorted by parnam, which the grid
        ' shows as the first column.
        dts = "select code,parnam,sname from supportall where sgcode = 'NARRN' and sname IS NOT NULL order by parnam "
        Dim da As New OleDbDataAdapter(dts, conn)
        Dim ds As New DataSet
        da.Fill(ds, "nar")
        conn.Close()

        DGV.Columns.Add("parnam", "")
        DGV.Columns("parnam").Visible = True
        DGV.Columns("parnam").Width = 200
        DGV.Columns("parnam").DisplayIndex = 0
        DGV.Columns.Add("sname", "")
        DGV.Columns("sname").Visible = True
        DGV.Columns("sname").Width = DGV.Width - 200
        DGV.Columns("sname").DisplayIndex = 1
        ' The code column is hidden but keeps each row's key, which F3 and Delete read.
        DGV.Columns.Add("code", "")
        DGV.Columns("code").Visible = False
        For Each drow As DataRow In ds.Tables("nar").Rows
            DGV.Rows.Add()
            ' Appending "" turns a DBNull field into an empty string, so the cell never holds
            ' DBNull.
            DGV.Item("parnam", (DGV.Rows.Count - 1)).Value = drow("parnam") & ""
            DGV.Item("sname", (DGV.Rows.Count - 1)).Value = drow("sname") & ""
            DGV.Item("code", (DGV.Rows.Count - 1)).Value = drow("code") & ""
        Next

        DGV.Refresh()

        ' igIndex restores the cursor; when it equals the row count, the last row is used instead.
        If DGV.RowCount > 0 Then
            If DGV.Rows.Count = igIndex Then
                DGV.CurrentCell = DGV.Rows(igIndex - 1).Cells("sname")
            Else
                DGV.CurrentCell = DGV.Rows(igIndex).Cells("sname")
            End If
            Label4.Text = "] " & DGV.Rows.Count
        Else
            ' With no rows, one blank row is added so the grid still has a row.
            DGV.Rows.Add()
        End If
    End Sub

    Private Sub NarrationForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        align()
        ' Any value other than "S" or "P" falls back to the saved-narration list, the same as "A".
        If uset_NarrIndex = "A" Then
            load_NARRATION()
            lblFooter.Text = "F2-New  F3-Modify  F5-Index   F11-Selected Ledger Old Narration"
            Label2.Text = "NARRATION LIST  : CREATED NARRATION"
        ElseIf uset_NarrIndex = "S" Then
            load_NARRATION_LedgerWse()
            lblFooter.Text = "F11-Previous Narration"
            Label2.Text = "NARRATION LIST  : SELECTED LEDGER NARRATION"
        ElseIf uset_NarrIndex = "P" Then
            load_NARRATION_Previous()
            lblFooter.Text = "F2-New  F3-Modify  F5-Index   F11-Selected Ledger Old Narration"
            Label2.Text = "NARRATION LIST  : PREVIOUS NARRATION"
        Else
            load_NARRATION()
            lblFooter.Text = "F2-New  F3-Modify  F5-Index   F11-Selected Ledger Old Narration"
            Label2.Text = "NARRATION LIST  : CREATED NARRATION"
        End If
    End Sub
    Private Sub align()
        Me.Width = 976
        Me.Height = 462
        ' Centres the form inside the mainwidth by mainheight area.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2

        lblSearch.Text = ""
        panelNew.Left = (Me.Width - panelNew.Width) / 2
        panelNew.Top = (Me.Height - panelNew.Height) / 2
        ' The add/edit panel starts hidden; Shadow shows it with its shadow on F2 or F3.
        panelNew.Visible = False
        panelShadow.Visible = False

        DGV.RowTemplate.Height = 28
        Call SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 6)
        ' Alternate rows are drawn 10 units darker per channel than the form's back colour; RGB
        ' builds the OLE colour value that FromOle reads.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))
    End Sub
    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        ' Enter returns the current row's sname to the caller. The caller form is re-enabled
        ' before focus moves to it, because a disabled form cannot take focus.
        If e.KeyCode = Keys.Enter Then
            If meCallFrom = "VoucherEntryForm" Then
                meFocusTo.TEXT = DGV.Item("sname", DGV.CurrentRow.Index).Value
                newVchForm(VFindex).Enabled = True
                meFocusTo.focus()
                Me.Close()
                ShadowForm3.Close()
            ElseIf meCallFrom = "AccountSingleEntryForm" Then
                meFocusTo.TEXT = DGV.Item("sname", DGV.CurrentRow.Index).Value
                newAcSEForm(SEindex).Enabled = True
                meFocusTo.focus()
                Me.Close()
                ShadowForm3.Close()
            End If
            e.Handled = True
            ' The queued End key is delivered to whatever control has focus once this handler
            ' returns.
            SendKeys.Send("{End}")
            Exit Sub
        ElseIf e.KeyCode = Keys.Escape Then
            If meCallFrom = "VoucherEntryForm" Then
                newVchForm(VFindex).Enabled = True
                meFocusTo.focus()
                Me.Close()
                ShadowForm3.Close()
                Exit Sub
            ElseIf meCallFrom = "AccountSingleEntryForm" Then
                newAcSEForm(SEindex).Enabled = True
                meFocusTo.focus()
                Me.Close()
                ShadowForm3.Close()
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.F2 And uset_NarrIndex = "A" Then
            loadFor = "new"
            DGV.Enabled = False
            Shadow("new")
            txtCode.Focus()
            Exit Sub
        ElseIf e.KeyCode = Keys.F3 And uset_NarrIndex = "A" Then
            loadFor = "edit"
            DGV.Enabled = False
            ' Edit reuses the "new" panel and fills it with the current row's values; myNarrCode
            ' keeps the key for the update.
            Shadow("new")
            myNarrCode = DGV.Item("code", DGV.CurrentRow.Index).Value
            txtCode.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value
            txtNarr.Text = DGV.Item("sname", DGV.CurrentRow.Index).Value
            txtCode.Focus()
            Exit Sub
        ElseIf e.KeyCode = Keys.F5 And uset_NarrIndex = "A" Then
        ElseIf e.KeyCode = Keys.Delete And uset_NarrIndex = "A" Then
            myNarrCode = DGV.Item("code", DGV.CurrentRow.Index).Value
            reply = MsgBox("Confirm Delete", MsgBoxStyle.YesNo)
            ' A reply of 6 is the Yes result of a YesNo message box.
            If reply = 6 Then del_Narr() : Exit Sub
        ElseIf e.KeyCode = Keys.End Then
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("sname")
            DGV.Focus()
            e.Handled = True
            Exit Sub
        ElseIf e.KeyCode = Keys.Home Then
            DGV.CurrentCell = DGV.Rows(0).Cells("sname")
            DGV.Focus()
            e.Handled = True
            Exit Sub
        ElseIf e.KeyCode = Keys.F11 Then
            If uset_NarrIndex = "A" Then
                UpdateUserSetting(usid, "mf1", 3, 1, "S")
                GetUserSetting(usid)
            ElseIf uset_NarrIndex = "S" Then
                UpdateUserSetting(usid, "mf1", 3, 1, "P")
                GetUserSetting(usid)
            ElseIf uset_NarrIndex = "P" Then
                UpdateUserSetting(usid, "mf1", 3, 1, "A")
                GetUserSetting(usid)
            Else
                UpdateUserSetting(usid, "mf1", 3, 1, "A")
                GetUserSetting(usid)
            End If
            If uset_NarrIndex = "A" Then
                load_NARRATION()
                lblFooter.Text = "F2-New  F3-Modify  F5-Index   F11-Selected Ledger Old Narration"
                Label2.Text = "NARRATION LIST  : CREATED NARRATION"
            ElseIf uset_NarrIndex = "S" Then
                load_NARRATION_LedgerWse()
                lblFooter.Text = "F11-Previous Narration"
                Label2.Text = "NARRATION LIST  : SELECTED LEDGER NARRATION"
            ElseIf uset_NarrIndex = "P" Then
                load_NARRATION_Previous()
                lblFooter.Text = "F11-Created Narration"
                Label2.Text = "NARRATION LIST  : PREVIOUS NARRATION"
            Else
                load_NARRATION()
                lblFooter.Text = "F2-New  F3-Modify  F5-Index   F11-Selected Ledger Old Narration"
                Label2.Text = "NARRATION LIST  : CREATED NARRATION"
            End If
            Exit Sub
        ElseIf e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
            If DGV.RowCount = 0 OrElse DGV.FirstDisplayedScrollingRowIndex + (e.KeyCode - 96) >= DGV.RowCount Then e.Handled = True : Exit Sub
            If meCallFrom = "VoucherEntryForm" Then
                meFocusTo.TEXT = DGV.Item("sname", DGV.FirstDisplayedScrollingRowIndex + (e.KeyCode - 96)).Value
                newVchForm(VFindex).Enabled = True
                meFocusTo.focus()
                Me.Close()
                ShadowForm3.Close()
            ElseIf meCallFrom = "AccountSingleEntryForm" Then
                meFocusTo.TEXT = DGV.Item("sname", DGV.FirstDisplayedScrollingRowIndex + (e.KeyCode - 96)).Value
                newAcSEForm(SEindex).Enabled = True
                meFocusTo.focus()
                Me.Close()
                ShadowForm3.Close()
            End If
            e.Handled = True
            SendKeys.Send("{End}")

            Exit Sub
        End If
    End Sub

    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim ln, lv As Integer
        Dim typ As Integer
        ' Typed characters build an upper-case prefix in lblSearch. Space is ignored only when
        ' loadFor is "selectgroup", because -1 can never match a character. The * - + / keys and
        ' Enter and Escape leave the search unchanged. Backspace drops the last character.
        Select Case Asc(e.KeyChar)
            Case If(loadFor = "selectgroup", 32, -1), 42, 45, 43, 47
                Exit Sub
            Case 13, 27
                Exit Sub
            Case 8
                ln = Len(lblSearch.Text)
                If ln > 0 Then
                    lblSearch.Text = Strings.Left(lblSearch.Text, ln - 1)
                End If
            ' Ctrl+R (18) falls through without being added to the search text.
            Case 18
            Case Else
                lblSearch.Text = UCase(lblSearch.Text & Chr(Asc(e.KeyChar)))
        End Select
        ' First pass: every row that does not start with the search text is reset to blue, which
        ' clears the red from an earlier keystroke.
        For i = 0 To DGV.Rows.Count - 1
            X = Strings.Len(Trim(lblSearch.Text))
            ' The comparison is case-sensitive against the upper-cased search, so a row matches
            ' only if its sname starts with those exact upper-case letters.
            If Strings.Left(DGV.Item("sname", i).Value, X) = Trim(lblSearch.Text) And X > 0 Then

            Else
                DGV.Rows(i).DefaultCellStyle.ForeColor = Color.Blue
            End If
        Next
        Select Case Asc(e.KeyChar)
            Case 27, 13, 18
            Case Else
                X = Strings.Len(Trim(lblSearch.Text))
                For i = 0 To DGV.Rows.Count - 1
                    ' typ stays 0 until the first match, so only the first matching row becomes
                    ' current. It is scrolled so that it sits about seven rows below the top; for
                    ' example, a match at row 12 sets the top row to 5.
                    If Strings.Left(DGV.Item("sname", i).Value, X) = Trim(lblSearch.Text) And typ = 0 Then
                        DGV.Rows(i).Selected = True
                        DGV.CurrentCell = DGV.Rows(i).Cells("sname")
                        DGV.FirstDisplayedScrollingRowIndex = IIf(i > 7, i - 7, 0)
                        If X > 0 Then
                            DGV.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                        End If
                        typ = 1
                    End If
                    ' Every row that starts with the search text turns red, not only the first
                    ' one.
                    If Strings.Left(DGV.Item("sname", i).Value, X) = Trim(lblSearch.Text) And X > 0 Then
                        DGV.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                    End If
                Next

                ' When nothing matches and the search ends in a digit, the digit is used as a
                ' visible-row offset, as the numpad keys do. For example, "AB3" with four or more
                ' rows shown returns the fourth visible row.
                If typ <> 1 And X > 0 Then
                    If Strings.Right(lblSearch.Text, 1) Like "[0-9]" Then
                        If DGV.DisplayedRowCount(True) >= Val(Strings.Right(lblSearch.Text, 1)) + 1 Then
                            ' The row index is the first displayed row plus the final digit, so it
                            ' always points into the visible rows checked just above.
                            lv = Int(Val(DGV.FirstDisplayedScrollingRowIndex) + Val(Strings.Right(lblSearch.Text, 1)))
                            meFocusTo.TEXT = DGV.Item("sname", lv).Value
                            Me.Close()
                            ShadowForm3.Close()
                            If meCallFrom = "AccountSingleEntryForm" Then
                                newAcSEForm(SEindex).Enabled = True
                            Else
                                newVchForm(VFindex).Enabled = True
                            End If
                            meFocusTo.focus()
                        Else
                            ' When the digit points past the visible rows, the search is reported
                            ' as not found and the last character is removed, so the user can keep
                            ' typing from the earlier prefix.
                            MsgBox("Eh ! " & Strings.Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                            ln = Len(lblSearch.Text)
                            If ln > 0 Then
                                lblSearch.Text = Strings.Left(lblSearch.Text, ln - 1)
                            End If
                        End If
                    Else
                        MsgBox("Eh ! " & Strings.Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                        ln = Len(lblSearch.Text)
                        If ln > 0 Then
                            lblSearch.Text = Strings.Left(lblSearch.Text, ln - 1)
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Only "new" is handled. The shadow panel is sized like panelNew and set 15 pixels right and
    ''' down, so it shows as a drop shadow behind it.
    ''' </summary>
    Private Sub Shadow(ByVal typ As String)
        If typ = "new" Then
            panelShadow.Width = panelNew.Width
            panelShadow.Height = panelNew.Height
            panelShadow.Left = panelNew.Left + 15
            panelShadow.Top = panelNew.Top + 15
            panelShadow.Visible = True
            panelNew.Visible = True
        End If
    End Sub

#Region "text box settings"
    ''' <summary>
    ''' Both text boxes share these handlers; the box with focus is drawn white on dark green and
    ''' goes back to blue on white when focus leaves.
    ''' </summary>
    Private Sub txtAll_Enter(sender As Object, e As EventArgs) Handles txtNarr.Enter, txtCode.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtAll_Leave(sender As Object, e As EventArgs) Handles txtNarr.Leave, txtCode.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
#End Region

#Region "ACCOUNT NEW VOUCHER "

#Region "Form Methods"

    ''' <summary>
    ''' Enter in txtCode moves to txtNarr. Enter in txtNarr saves only when both boxes have text;
    ''' otherwise the panel just closes. Escape closes the panel without saving and gives control
    ''' back to the grid.
    ''' </summary>
    Private Sub txtCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCode.KeyDown, txtNarr.KeyDown
        If e.KeyCode = Keys.Enter Then
            If sender.Name = "txtCode" Then
                txtNarr.Focus()
            Else
                If txtCode.TextLength > 0 And txtNarr.TextLength > 0 Then
                    If loadFor = "new" Then
                        add_Narr()
                    ElseIf loadFor = "edit" Then
                        edit_Narr()
                    End If
                    panelNew.Visible = False
                    panelShadow.Visible = False
                    DGV.Enabled = True
                    DGV.Focus()
                Else
                    panelNew.Visible = False
                    panelShadow.Visible = False
                    DGV.Enabled = True
                    DGV.Focus()
                    Return
                End If
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            panelNew.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' anychangeindata is set to "Yes" before the write.
    ''' </summary>
    Public Sub add_Narr()
        anychangeindata = "Yes"
        ' The new code is the highest numeric NARRN code plus one, for example "41" gives "42".
        ' With no NARRN rows, vv stays "1".
        Dim vv As String = "1"
        Dim dts As String = String.Empty
        ' The numeric sort uses cast(...as int) when DataFrom is "server" and Access's val()
        ' otherwise, so that "10" sorts above "9".
        If DataFrom = "server" Then
            dts = "SELECT TOP 1 code FROM supportall WHERE sgcode='NARRN' ORDER BY cast(code as int) DESC"
        Else
            dts = "SELECT TOP 1 code FROM supportall WHERE sgcode='NARRN' ORDER BY val(code) DESC"
        End If
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Dim da As New OleDbDataAdapter(dts, conn)
        Dim ds As New DataSet
        ' Fill leaves an already-open connection open, so the same conn is reused for the insert
        ' that follows.
        da.Fill(ds, "supt_Table")
        If ds.Tables(0).Rows.Count > 0 Then
            vv = ds.Tables("supt_Table").Rows(0)("code").ToString
            vv = Val(vv) + 1
        End If
        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = conn
        ' OLE DB parameters are matched by position, not by name, so the AddWithValue calls must
        ' stay in the order of the placeholders.
        cmd.CommandText = "Insert Into Supportall(code,sname,parnam,sgcode) values(?,?,?,?)"
        cmd.Parameters.AddWithValue("@code", Trim(vv))
        cmd.Parameters.AddWithValue("@sname", Trim(txtNarr.Text))
        cmd.Parameters.AddWithValue("@parnam", Trim(txtCode.Text))
        cmd.Parameters.AddWithValue("@sgcode", "NARRN")
        cmd.ExecuteNonQuery()
        conn.Close()
        ' The grid is reloaded so the new entry shows in its parnam sort position, and the panel
        ' boxes are cleared for the next entry.
        load_NARRATION()
        txtCode.Text = ""
        txtNarr.Text = ""
    End Sub
    Public Sub edit_Narr()
        anychangeindata = "Yes"
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = conn
        ' The parameter order is sname, parnam, code, matching the three positional placeholders.
        cmd.CommandText = "update Supportall set sname=?,parnam=? where sgcode='NARRN' and code=? "
        cmd.Parameters.AddWithValue("@sname", Trim(txtNarr.Text))
        cmd.Parameters.AddWithValue("@parnam", Trim(txtCode.Text))
        ' myNarrCode comes from the hidden code column when F3 was pressed; appending "" makes a
        ' Nothing value an empty string.
        cmd.Parameters.AddWithValue("@code", myNarrCode & "")
        cmd.ExecuteNonQuery()
        conn.Close()
        load_NARRATION()
        txtCode.Text = ""
        txtNarr.Text = ""
    End Sub
    Public Sub del_Narr()
        ' Any failing statement is skipped and the method carries on, so the grid is still
        ' reloaded and the boxes cleared.
        On Error Resume Next
        anychangeindata = "Yes"
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Dim str2 As String = "delete from supportall where sgcode='NARRN' and code=?"
        Dim cmd As New OleDbCommand(str2, conn)
        cmd.Parameters.AddWithValue("@code", Trim(myNarrCode))
        cmd.ExecuteNonQuery()
        conn.Close()
        load_NARRATION()
        txtCode.Text = ""
        txtNarr.Text = ""
    End Sub
#End Region
#End Region


    ''' <summary>
    ''' Lists the distinct remark and remark1 pairs from vouchers posted to myPartyCode, sorted by
    ''' remark.
    ''' </summary>
    Public Sub load_NARRATION_LedgerWse()
        DGV.Rows.Clear()
        DGV.Columns.Clear()
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Dim dts As String = String.Empty
        dts = "select remark,remark1 from vouchers where pcode=? GROUP by remark,remark1 order by remark"
        Dim da As New OleDbDataAdapter(dts, conn)
        da.SelectCommand.Parameters.AddWithValue("@pcode", myPartyCode & "")
        Dim ds As New DataSet
        da.Fill(ds, "nar")
        conn.Close()

        DGV.Columns.Add("parnam", "")
        DGV.Columns("parnam").Visible = True
        DGV.Columns("parnam").Width = 200
        DGV.Columns("parnam").DisplayIndex = 0
        DGV.Columns.Add("sname", "")
        DGV.Columns("sname").Visible = True
        DGV.Columns("sname").Width = DGV.Width - 200
        DGV.Columns("sname").DisplayIndex = 1
        DGV.Columns.Add("code", "")
        DGV.Columns("code").Visible = False
        For Each drow As DataRow In ds.Tables("nar").Rows
            DGV.Rows.Add()
            ' Only the remark text is shown. parnam and code stay empty, so these rows have no
            ' supportall key.
            DGV.Item("parnam", (DGV.Rows.Count - 1)).Value = ""
            DGV.Item("sname", (DGV.Rows.Count - 1)).Value = drow("remark") & ""
            DGV.Item("code", (DGV.Rows.Count - 1)).Value = ""
        Next

        DGV.Refresh()

        If DGV.RowCount > 0 Then
            If DGV.Rows.Count = igIndex Then
                DGV.CurrentCell = DGV.Rows(igIndex - 1).Cells("sname")
            Else
                DGV.CurrentCell = DGV.Rows(igIndex).Cells("sname")
            End If
            Label4.Text = "] " & DGV.Rows.Count
        Else
            DGV.Rows.Add()
        End If
    End Sub

    ''' <summary>
    ''' Builds the grid from the oldRemark1 and oldRemark2 lists instead of the database.
    ''' </summary>
    Public Sub load_NARRATION_Previous()
        DGV.Rows.Clear()
        DGV.Columns.Clear()
        DGV.Columns.Add("parnam", "")
        DGV.Columns("parnam").Visible = True
        DGV.Columns("parnam").Width = 200
        DGV.Columns("parnam").DisplayIndex = 0
        DGV.Columns.Add("sname", "")
        DGV.Columns("sname").Visible = True
        DGV.Columns("sname").Width = DGV.Width - 200
        DGV.Columns("sname").DisplayIndex = 1
        DGV.Columns.Add("code", "")
        DGV.Columns("code").Visible = False

        ' The loop runs backwards, so the newest entry comes first; for example, with oldRemIndex
        ' 3 the rows come from indexes 2, 1, then 0.
        For i = oldRemIndex - 1 To 0 Step -1
            DGV.Rows.Add()
            ' oldRemark1 fills the narration column that is returned on selection, and oldRemark2
            ' fills the first column.
            DGV.Item("sname", (DGV.Rows.Count - 1)).Value = oldRemark1(i)
            DGV.Item("parnam", (DGV.Rows.Count - 1)).Value = oldRemark2(i)
            DGV.Item("code", (DGV.Rows.Count - 1)).Value = ""
        Next

        DGV.Refresh()

        If DGV.RowCount > 0 Then
            If DGV.Rows.Count = igIndex Then
                DGV.CurrentCell = DGV.Rows(igIndex - 1).Cells("sname")
            Else
                DGV.CurrentCell = DGV.Rows(igIndex).Cells("sname")
            End If
            Label4.Text = "] " & DGV.Rows.Count
        Else
            DGV.Rows.Add()
        End If
    End Sub

End Class
