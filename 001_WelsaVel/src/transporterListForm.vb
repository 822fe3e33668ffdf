' Shows the transporter rows of the supportall table (sgcode 'TRANS') in a keyboard-driven grid.
' The grid either returns one chosen name to a calling form or, in multiselect mode, lets rows be
' ticked. The public meLoadAs field must be set before the form loads: Load runs Align for colors
' and size, then Load_Transporter to query and lay out the grid, and both grid key handlers branch
' on the same value. Typed characters build a prefix in lblSearch that selects and highlights
' matching rows. F2 and F3 open panelCreate for a new or the current transporter, and Enter on its
' last box saves through addTransporter or updateTransporter and reloads the grid, with meAs
' recording which save applies.
Imports System.Data.OleDb
Public Class TransporterListForm
    ''' <summary>
    ''' Mode string read by Align, Load_Transporter and both grid key handlers: "multiselect" adds
    ''' tick boxes and places the form near the right edge, while "addledgerform" and
    ''' "transaction_OtherDetailform" name the form that receives the chosen name on Enter.
    ''' </summary>
    Public meLoadAs As String
    Public meCallTo As Form
    Public meFocusTo
    Public meLoadFrom As String
    Dim MyledgerName, MyLedgerId, MyLedgerOrdno As String
    Dim colorMybaseBack, colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, ColorMybaseSelectedForeDGV As Color
    ''' <summary>
    ''' meAs holds "add" or "edit" from F2 or F3 and decides which save runs on the last entry box;
    ''' myTransCode holds the code of the row opened with F3, and addTransporter overwrites it with
    ''' the newly issued code.
    ''' </summary>
    Dim myReal, meAs, myTransCode As String
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    Private Sub TransporterListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Align()
        Load_Transporter()
    End Sub
    Sub Align()
        Try
            ' Counts the MDI child forms open now; counts 0 to 6 pick one of seven window color
            ' sets, and at 7 or more no set is loaded, so the fields below copy whatever shared
            ' colors are current.
            Dim visibleFormCount As Integer = Application.OpenForms().Cast(Of Form) _
                                 .Count(Function(openForm) openForm.IsMdiChild)
            If visibleFormCount = 0 Then
                Load_Color_From_ColorMenu(ColorMenu.Window1)
            ElseIf visibleFormCount = 1 Then
                Load_Color_From_ColorMenu(ColorMenu.Window2)
            ElseIf visibleFormCount = 2 Then
                Load_Color_From_ColorMenu(ColorMenu.Window3)
            ElseIf visibleFormCount = 3 Then
                Load_Color_From_ColorMenu(ColorMenu.Window4)
            ElseIf visibleFormCount = 4 Then
                Load_Color_From_ColorMenu(ColorMenu.Window5)
            ElseIf visibleFormCount = 5 Then
                Load_Color_From_ColorMenu(ColorMenu.Window6)
            ElseIf visibleFormCount = 6 Then
                Load_Color_From_ColorMenu(ColorMenu.Window7)
            End If
            colorMybaseBack = ColorFormBack
            colorMybaseFore = ColorTextFore
            colorMybaseSelectedBack = ColorSelectedBack
            colorMybaseSelectedFore = ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

            Me.Width = 400
            Me.Height = 450
            ' In multiselect mode the form sits near the top right, e.g. with mainwidth 1366, Left
            ' = 1366 - 400 - 65 = 901; otherwise it is centered, e.g. (1366 - 400) / 2 = 483.
            If meLoadAs = "multiselect" Then
                Me.Left = mainwidth - Me.Width - 15 - 50
                Me.Top = 40
            Else
                Me.Left = (mainwidth - Me.Width) / 2
                Me.Top = (mainheight - Me.Height) / 2
            End If
            Me.BackColor = colorMybaseBack
            ' The search panel is pinned to the bottom and the grid panel fills the gap between
            ' the title and it, overlapping each neighbour by one pixel.
            panelSearch.Left = 0 : panelSearch.Width = Me.Width
            panelSearch.Top = Me.Height - panelSearch.Height

            panelDgv.Left = 0 : panelDgv.Top = lblTitle.Height - 1
            panelDgv.Width = Me.Width
            panelDgv.Height = panelSearch.Top - panelDgv.Top + 1
            DGV.Left = 5 : DGV.Top = 5
            DGV.Width = Me.Width - 10
            ' With the 450 form height, the 29 search panel and the 33 title, panelDgv is 390 high
            ' and the grid is 390 - 40 = 350, cut to whole 28-pixel rows: 336.
            DGV.Height = Int((panelDgv.Height - 40) / 28) * 28

            panelCreate.Visible = False : panelShadow.Visible = False
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Sub Load_Transporter()
        Try
            Dim conn As New OleDbConnection
            Dim ds As New DataSet
            Dim da As OleDbDataAdapter
            Dim strSql As String
            conn.ConnectionString = connectionString
            conn.Open()
            ' Rows come sorted by sname, so the first prefix match found by the type-ahead search
            ' is also the alphabetically first.
            strSql = "select * from supportall where sgcode='TRANS' order by sname"
            da = New OleDbDataAdapter(strSql, conn)
            da.Fill(ds, "rout")
            conn.Close()
            FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 7)
            If ds.Tables("rout").Rows.Count > 0 Then
                DGV.DataSource = ds.Tables("rout")
                ' Every bound column is hidden and only sname is shown again below; code, parnam,
                ' tname and tcode stay in each row for F3 to read.
                For j = 0 To DGV.ColumnCount - 1
                    DGV.Columns(j).Visible = False
                Next
                DGV.RowTemplate.Height = 28

                If meLoadAs = "multiselect" Then
                    ' Multiselect adds an unbound check column in front of sname, and its 50-pixel
                    ' width is taken from sname's so the two together fill the grid.
                    Dim cb As DataGridViewColumn = New DataGridViewCheckBoxColumn()
                    cb.Name = "check"
                    DGV.Columns.Add(cb)
                    DGV.Columns("check").Visible = True
                    DGV.Columns("check").DisplayIndex = 0
                    DGV.Columns("check").Width = 50
                    DGV.Columns("sname").DisplayIndex = 1
                    DGV.Columns("sname").Width = DGV.Width - 50
                Else
                    DGV.Columns("sname").DisplayIndex = 0
                    DGV.Columns("sname").Width = DGV.Width
                End If
                DGV.Columns("sname").Visible = True
                DGV.Columns("sname").DefaultCellStyle.Alignment =
                        DataGridViewContentAlignment.MiddleLeft
                ' Making the first row current lets Enter, F3 and the tick keys act on a row
                ' straight away.
                DGV.CurrentCell = DGV.Rows(0).Cells("sname")
                DGV.Focus()
            Else
                ' With no transporters the grid stays unbound and gets one placeholder row; Enter
                ' and F3 compare against this exact text to ignore it, so only F2 does anything
                ' there.
                DGV.Columns.Add("sname", "")
                DGV.Columns("sname").Width = DGV.Width
                DGV.Columns("sname").DefaultCellStyle.Alignment =
                       DataGridViewContentAlignment.MiddleCenter
                DGV.Rows.Add()
                DGV.Rows(0).Cells("sname").Value = "F2 - NEW TRANSPORTER"
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        Dim KeyCode As Keys
        KeyCode = e.KeyCode
        ' In the two caller modes, Enter writes the chosen name into the caller's txtTransport,
        ' moves focus to the caller's next field, sets the caller's Enabled back to True and
        ' closes both this form and WaitShadow.
        If KeyCode = Keys.Enter And DGV("sname", DGV.CurrentRow.Index).Value <> "F2 - NEW TRANSPORTER" Then
            If meLoadAs = "multiselect" Then
                selectTransporter()
            ElseIf meLoadAs = "addledgerform" Then
                addledgerform.txtTransport.Text = DGV("sname", DGV.CurrentRow.Index).Value
                addledgerform.txtLedgerType.Focus()
                addledgerform.Enabled = True : Me.Close() : WaitShadow.Close()
            ElseIf meLoadAs = "transaction_OtherDetailform" Then
                transaction_OtherDetailform.txtTransport.Text = DGV("sname", DGV.CurrentRow.Index).Value
                transaction_OtherDetailform.txtGrNo.Focus()
                transaction_OtherDetailform.Enabled = True : Me.Close() : WaitShadow.Close()
            End If
        End If
        ' Escape closes the list without a choice and leaves focus on the caller's transporter
        ' box; in multiselect mode Escape does nothing here.
        If KeyCode = Keys.Escape Then
            If meLoadAs <> "multiselect" Then
                If meLoadAs = "addledgerform" Then
                    addledgerform.txtTransport.Focus()
                    addledgerform.Enabled = True : Me.Close() : WaitShadow.Close()
                ElseIf meLoadAs = "transaction_OtherDetailform" Then
                    transaction_OtherDetailform.txtTransport.Focus()
                    transaction_OtherDetailform.Enabled = True : Me.Close() : WaitShadow.Close()
                End If
            End If
        End If
        ' F2 clears the four entry boxes and disables the grid while the panel is open, so grid
        ' keys cannot fire until saving or Escape re-enables it.
        If KeyCode = Keys.F2 Then
            meAs = "add"
            DGV.Enabled = False
            txtName.Text = "" : txtContact.Text = "" : txtPhone.Text = "" : txtAddress.Text = ""
            panelCreate.Visible = True : panelShadow.Visible = True : txtName.Focus()
        End If
        ' F3 fills the boxes from the current row: contact from parnam, phone from tname and
        ' address from tcode, the same columns the save methods write; the row's code is kept for
        ' the update's where clause.
        If KeyCode = Keys.F3 Then
            If DGV("sname", DGV.CurrentRow.Index).Value <> "F2 - NEW TRANSPORTER" Then
                meAs = "edit"
                DGV.Enabled = False
                myTransCode = DGV("code", DGV.CurrentRow.Index).Value
                txtName.Text = DGV("sname", DGV.CurrentRow.Index).Value
                txtContact.Text = DGV("parnam", DGV.CurrentRow.Index).Value
                txtPhone.Text = DGV("tname", DGV.CurrentRow.Index).Value
                txtAddress.Text = DGV("tcode", DGV.CurrentRow.Index).Value
                panelCreate.Visible = True : panelShadow.Visible = True : txtName.Focus()
            End If
        End If

        ' Leaving the key unhandled lets the grid still run its own processing of it.
        e.Handled = False
    End Sub

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim KeyAscii As Integer
        KeyAscii = Asc(e.KeyChar)
        Dim F As Integer
        ' In multiselect mode the characters +, -, *, / and space are kept out of the search and
        ' handled by the tick block at the end; in other modes they are searched like any other
        ' character.
        If Not (KeyAscii = 43 And meLoadAs = "multiselect") And
             Not (KeyAscii = 45 And meLoadAs = "multiselect") And Not (KeyAscii = 42 And meLoadAs = "multiselect") And
              Not (KeyAscii = 47 And meLoadAs = "multiselect") And Not (KeyAscii = 32 And meLoadAs = "multiselect") Then
            If Not KeyAscii = 13 And
                Not KeyAscii = 27 Then
                Dim StrLen As Integer
                Dim X1 As Short
                ' Backspace drops the last search character; other characters are appended in
                ' upper case, except for a fixed set of codes that are ignored.
                If KeyAscii = 8 Then
                    X1 = Microsoft.VisualBasic.Len(lblSearch.Text)
                    If X1 > 0 Then
                        lblSearch.Text = Microsoft.VisualBasic.Left$(lblSearch.Text, X1 - 1)
                    End If
                Else
                    If KeyAscii <> 27 And
                        KeyAscii <> 13 And
                         KeyAscii <> 37 And
                         KeyAscii <> 39 And
                         KeyAscii <> &H12 And KeyAscii <> 92 Then
                        If KeyAscii <> 91 And KeyAscii <> 35 And KeyAscii <> 36 Then
                            lblSearch.Text = UCase(lblSearch.Text + Chr(KeyAscii))
                        End If
                    End If
                End If
                Dim k As Integer
                ' Rows not matching the current prefix go back to the normal text color, clearing
                ' highlights left by an earlier longer prefix; with an empty prefix every row is
                ' reset.
                For k = 0 To DGV.Rows.Count - 1
                    StrLen = Len(Trim(lblSearch.Text))
                    If Not (Microsoft.VisualBasic.Left(DGV("sname", k).Value, StrLen) = Trim(lblSearch.Text) And StrLen > 0) Then
                        DGV.Rows(k).DefaultCellStyle.ForeColor = colorMybaseFore
                    End If
                Next
                If KeyAscii <> 13 And KeyAscii <> 27 And
                    KeyAscii <> 37 And
                     KeyAscii <> 39 And
                     KeyAscii <> &H12 And KeyAscii <> 92 Then
                    If KeyAscii <> 91 And KeyAscii <> 35 And KeyAscii <> 36 Then
                        StrLen = Len(Trim(lblSearch.Text))
                        ' The first row whose sname starts with the prefix becomes selected and
                        ' current, and F stops later rows from taking over, while every matching
                        ' row is colored. A match at row 12 makes row 5 the first shown, putting
                        ' the match eighth from the top; matches in rows 0 to 7 leave the grid at
                        ' the top.
                        For k = 0 To DGV.Rows.Count - 1
                            If Microsoft.VisualBasic.Left(DGV("sname", k).Value, StrLen) = Trim(lblSearch.Text) And F = 0 Then
                                DGV.Rows(k).Selected = True
                                DGV.CurrentCell = DGV.Rows(k).Cells("sname")
                                DGV.FirstDisplayedScrollingRowIndex = IIf((k > 7), k - 7, 0)
                                DGV.Rows(k).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                                F = 1
                            End If
                            If Microsoft.VisualBasic.Left(DGV("sname", k).Value, StrLen) = Trim(lblSearch.Text) And StrLen > 0 Then
                                DGV.Rows(k).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                            End If
                        Next
                        ' When nothing matches, a message is shown and the last character is
                        ' removed, so lblSearch falls back to the longest prefix that did match,
                        ' e.g. "ABX" returns to "AB".
                        If F <> 1 And StrLen > 0 Then
                            MsgBox("Eh ! " + Trim(lblSearch.Text) + " Not found", MsgBoxStyle.Critical, "Not Found")
                            X1 = Microsoft.VisualBasic.Len(lblSearch.Text)
                            If X1 > 0 Then
                                lblSearch.Text = Microsoft.VisualBasic.Left$(lblSearch.Text, X1 - 1)
                            End If
                        End If
                    End If
                End If
            End If
        End If

        If meLoadAs = "multiselect" Then
            ' + ticks the current row and - unticks it, and each then steps down one row unless
            ' the current row is the last.
            If KeyAscii = 43 Then
                DGV("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyAscii = 45 Then
                DGV("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            ' Space toggles the tick on the current row and steps down in the same way.
            If KeyAscii = 32 Then
                If DGV("check", DGV.CurrentRow.Index).Value = True Then
                    DGV("check", DGV.CurrentRow.Index).Value = False
                Else
                    DGV("check", DGV.CurrentRow.Index).Value = True
                End If
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            ' * ticks every row and / unticks every row, without moving the current row.
            If KeyAscii = 42 Then
                Dim r As Integer
                For r = 0 To DGV.Rows.Count - 1
                    DGV.Rows(r).Cells("check").Value = True
                Next
                Exit Sub
            End If
            If KeyAscii = 47 Then
                Dim r As Integer
                For r = 0 To DGV.Rows.Count - 1
                    DGV.Rows(r).Cells("check").Value = False
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs the same prefix match as the KeyPress search on the current lblSearch text, selecting
    ''' the first match and coloring all matches, then empties lblSearch so the next search starts
    ''' from nothing.
    ''' </summary>
    Sub DirectSerch()
        X = Microsoft.VisualBasic.Len(Trim(lblSearch.Text))
        Dim F, x1 As Short
        Dim k As Integer
        For k = 0 To DGV.Rows.Count - 1
            If Microsoft.VisualBasic.Left(DGV("sname", k).Value, X) = Trim(lblSearch.Text) And F = 0 Then
                DGV.Rows(k).Selected = True
                DGV.CurrentCell = DGV.Rows(k).Cells("sname")
                DGV.FirstDisplayedScrollingRowIndex = IIf((k > 7), k - 7, 0)
                DGV.Rows(k).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                F = 1
            End If
            If Microsoft.VisualBasic.Left(DGV("sname", k).Value, X) = Trim(lblSearch.Text) And X > 0 Then
                DGV.Rows(k).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
            End If
        Next
        If F <> 1 And X > 0 Then
            MsgBox("Eh ! " + Trim(lblSearch.Text) + " Not found", MsgBoxStyle.Critical, "Not Found")
            x1 = Microsoft.VisualBasic.Len(lblSearch.Text)
            If x1 > 0 Then
                lblSearch.Text = Microsoft.VisualBasic.Left$(lblSearch.Text, x1 - 1)
            End If
        End If
        lblSearch.Text = ""
    End Sub
    Private Sub txtName_Enter(sender As Object, e As EventArgs) Handles txtPhone.Enter,
        txtName.Enter, txtContact.Enter, txtAddress.Enter
        ' Shared by the four entry boxes: the focused box shows white on blue, and it reverts to
        ' blue text on the panel color when left.
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub
    Private Sub txtName_Leave(sender As Object, e As EventArgs) Handles txtPhone.Leave,
        txtName.Leave, txtContact.Leave, txtAddress.Leave
        sender.BackColor = panelCreate.BackColor : sender.ForeColor = Color.Blue
    End Sub
    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPhone.KeyDown,
        txtName.KeyDown, txtContact.KeyDown, txtAddress.KeyDown
        ' Up and Enter move between the boxes with simulated Shift+Tab and Tab, which relies on
        ' their TabIndex values running 0 to 3; Enter on the box with TabIndex 3 saves, reloads
        ' the grid and returns focus to it.
        If e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Enter And sender.TabIndex < 3 Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Enter And sender.TabIndex = 3 Then
            If meAs = "add" Then
                addTransporter() : Load_Transporter()
                panelCreate.Visible = False : panelShadow.Visible = False
                DGV.Enabled = True : DGV.Focus()
            ElseIf meAs = "edit" Then
                updateTransporter() : Load_Transporter()
                panelCreate.Visible = False : panelShadow.Visible = False
                DGV.Enabled = True : DGV.Focus()
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            panelCreate.Visible = False : panelShadow.Visible = False
            DGV.Enabled = True : DGV.Focus()

        End If
    End Sub
    Sub addTransporter()
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString : conn.Open()
        Dim strSql As String = String.Empty
        ' Codes are ordered numerically so that "10" ranks above "9", as it would not when
        ' compared as text; the two branches differ only in the numeric conversion each database
        ' syntax accepts.
        If DataFrom = "server" Then
            strSql = "select top 1 code from supportall where sgcode='TRANS' " _
            & "order by cast(code as int) desc"
        Else
            strSql = "select top 1 code from supportall where sgcode='TRANS' " _
        & "order by val(code) desc"
        End If

        Dim da As New OleDbDataAdapter(strSql, conn)
        Dim ds As New DataSet
        da.Fill(ds, "rout")
        ' The new code is one more than the highest, e.g. "14" gives 15; with no transporter rows
        ' yet, the first code issued is "2".
        If ds.Tables("rout").Rows.Count > 0 Then
            myTransCode = Val(ds.Tables("rout").Rows(0)("code").ToString) + 1
        Else
            myTransCode = "2"
        End If
        Dim sqlCmd1 As New OleDbCommand()
        sqlCmd1.Connection = conn
        ' OleDb parameters bind by position to the ? marks, so the AddWithValue order must match
        ' the column list; the given names play no part in the matching.
        sqlCmd1.CommandText = "insert into supportall(code,sname,parnam,tname,tcode,sgcode) values(?,?,?,?,?,?)"
        sqlCmd1.Parameters.AddWithValue("@code", myTransCode)
        sqlCmd1.Parameters.AddWithValue("@sname", txtName.Text)
        sqlCmd1.Parameters.AddWithValue("@parnam", txtContact.Text)
        sqlCmd1.Parameters.AddWithValue("@tname", txtPhone.Text)
        sqlCmd1.Parameters.AddWithValue("@tcode", txtAddress.Text)
        sqlCmd1.Parameters.AddWithValue("@sgcode", "TRANS")
        sqlCmd1.ExecuteNonQuery() : conn.Close()
    End Sub
    Sub updateTransporter()
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString : conn.Open()
        Dim sqlCmd As New OleDbCommand()
        sqlCmd.Connection = conn
        ' Code is added last because its placeholder follows the four set columns, and the where
        ' clause limits the update to the TRANS row whose code F3 stored.
        sqlCmd.CommandText = "update supportall set sname=?,parnam=?,tname=?,tcode=? where sgcode='TRANS' and code=?"
        sqlCmd.Parameters.AddWithValue("@sname", txtName.Text)
        sqlCmd.Parameters.AddWithValue("@parnam", txtContact.Text)
        sqlCmd.Parameters.AddWithValue("@tname", txtPhone.Text)
        sqlCmd.Parameters.AddWithValue("@tcode", txtAddress.Text)
        sqlCmd.Parameters.AddWithValue("@code", myTransCode)
        sqlCmd.ExecuteNonQuery() : conn.Close()
        dataTable_SupportAll()
    End Sub
    Private Sub selectTransporter()
        Dim p As String = String.Empty
        Dim i As Integer
        For i = 0 To DGV.Rows.Count - 1
            If DGV("check", i).Value = True Then
                p = p + "'" & DGV("code", i).Value & "',"
            End If
        Next
        If p.Length > 0 Then
            p = Mid(p, 1, Len(p) - 1)
        Else
            p = "'" & DGV("code", DGV.CurrentRow.Index).Value & "'"
        End If

    End Sub
End Class
