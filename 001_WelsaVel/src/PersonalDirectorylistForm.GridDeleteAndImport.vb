' Handles keyboard and mouse work on the member grid DGV. Typed characters build an incremental
' search in lblSearch, while +, -, space, * and / tick or clear the "check" column, and Ctrl+S
' saves the ticked rows as a group mapping. A selection change fills either the detail labels or
' the group grid DGV_Power from the database. The delete panel, opened with Shadow, removes either
' a member or one of its group mappings, depending on myDelTask. myDt, X, myIndexOn, meLoadAs,
' myGroupCode and myGroupMember are form state shared with the rest of the partial class, and each
' database routine here opens its own OleDbConnection from connectionString.
Imports System.Data.OleDb

Partial Public Class PersonalDirectoryListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keys arrive as character codes, so control keys show up as their ASCII values: 8 backspace,
    ''' 13 Enter, 16 Ctrl+P, 18 Ctrl+R, 19 Ctrl+S, 22 Ctrl+V and 27 Esc.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim K As Integer = 0
        K = Asc(e.KeyChar)
        JetLoad_KeyPress(K, sender, Me)
        Dim L As Integer
        ' Keys matched here skip the search and go to the command blocks: space only while the
        ' search text is empty, the four operator keys and space only when rows exist, anything
        ' when the table is empty, Ctrl+P, Ctrl+S, and Ctrl+V only when opened from "mainform".
        ' VB's And binds tighter than Or, so each line is its own case. With "AB" already typed, a
        ' space becomes part of the search instead of toggling a tick.
        If Not (myDt.Rows.Count > 0 And lblSearch.Text.Length = 0 And K = 32 Or
                             myDt.Rows.Count > 0 And K = 42 Or
                             myDt.Rows.Count > 0 And K = 45 Or
                             myDt.Rows.Count > 0 And K = 43 Or
                             myDt.Rows.Count > 0 And K = 47 Or
                             myDt.Rows.Count = 0 Or
                             K = 16 Or K = 19 Or (meLoadFrom = "mainform" And K = 22)) Then

            ' Enter and Esc neither change the search text nor run a search.
            If Not K = 13 And Not K = 27 Then 'enter,esc
                ' Backspace drops the last character, and does nothing on empty text.
                If K = 8 Then
                    L = Len(lblSearch.Text)
                    If L > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, L - 1)
                ElseIf Not K = 27 And Not K = 13 And Not K = 18 Then

                    ' Every other key except Ctrl+R is appended, and the whole text is
                    ' upper-cased.
                    lblSearch.Text = UCase(lblSearch.Text & Chr(K))
                End If
                ' Backspace (8) is not excluded, so deleting a character re-runs the search.
                If Not K = 27 And Not K = 13 And Not K = 18 Then
                    ' X is form-level and holds the search length used by the prefix comparison
                    ' below.
                    X = Len(lblSearch.Text)
                    Dim FND As Integer = 0
                    Dim I As Integer
                    ' Only the first matching row is selected, because FND becomes 1 and blocks
                    ' later matches while the loop runs on to the end.
                    For I = 0 To DGV.Rows.Count - 1
                        If UserSettingModule.uset_CustomerIndex = "A" Then
                            ' The search text may appear anywhere in the joined code, cname,
                            ' fname, city and mobile values, so typing digits of a mobile number
                            ' finds that row. An empty search makes InStr return 1, which selects
                            ' the first row.
                            If InStr(Trim(DGV.Item("code", I).Value) & Trim(DGV.Item("cname", I).Value) & Trim(DGV.Item("fname", I).Value) & Trim(DGV.Item("city", I).Value) & Trim(DGV.Item("mobile", I).Value), lblSearch.Text) And FND = 0 Then
                                DGV.Rows(I).Selected = True
                                DGV.CurrentCell = DGV.Rows(I).Cells(myIndexOn)
                                ' Keeps three rows of context above the match, or scrolls to the
                                ' top for the first four rows; a match at row 10 shows row 7
                                ' first.
                                DGV.FirstDisplayedScrollingRowIndex = IIf(I > 3, I - 3, 0)
                                ' An empty search still selects a row but does not colour it.
                                If X > 0 Then DGV.Rows(I).DefaultCellStyle.ForeColor = Color.Navy
                                FND = 1
                                ' Called directly so the detail or group tab follows the new
                                ' selection.
                                DGV_SelectionChanged(DGV, New EventArgs)
                            End If
                        Else
                            ' Only a prefix of the myIndexOn column counts here. With "AB" typed,
                            ' X is 2, so "ABEL" matches and "CABLE" does not; an empty search
                            ' matches the first row.
                            If Microsoft.VisualBasic.Left(DGV.Item(myIndexOn, I).Value, X) = lblSearch.Text And FND = 0 Then
                                DGV.Rows(I).Selected = True
                                DGV.CurrentCell = DGV.Rows(I).Cells(myIndexOn)
                                DGV.FirstDisplayedScrollingRowIndex = IIf(I > 3, I - 3, 0)
                                If X > 0 Then DGV.Rows(I).DefaultCellStyle.ForeColor = Color.Navy
                                FND = 1
                                DGV_SelectionChanged(DGV, New EventArgs)
                            End If
                        End If

                    Next
                    ' On no match the last character is removed again, so the text stays the
                    ' longest string that found a row. Typing X after "AB" with no "ABX" row warns
                    ' and leaves "AB".
                    If FND <> 1 And X > 0 Then
                        MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                        L = Len(lblSearch.Text)
                        If L > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, L - 1)
                    End If
                End If
            End If
            ' Clearing K keeps the command blocks below from also acting on a key used for
            ' searching.
            K = 0
        End If
        If myDt.Rows.Count > 0 Then
            ' +, - and space tick, untick or toggle the current row, then step to the next row's
            ' check cell so repeated presses walk down the list. On the last row the cursor stays
            ' put.
            If K = 43 Then '+
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If K = 45 Then '-
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If K = 32 Then 'space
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
            ' * ticks every row and / clears every row, without moving the cursor.
            If K = 42 Then
                For I As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(I).Cells("check").Value = True
                Next
            ElseIf K = 47 Then
                For I As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(I).Cells("check").Value = False
                Next
            End If
        End If


        ' Ctrl+S saves only when the form was opened for groups; a reply of 6 is the Yes button.
        ' The group list form is re-enabled and reloaded before this form closes, and an exception
        ' from SaveMapping leaves this form open.
        If meLoadAs = "groups" And K = 19 Then ' ctrl +S
            reply = MsgBox("Save Mapping", MsgBoxStyle.YesNo, Nothing)
            If reply = 6 Then
                SaveMapping()
                PersonalDirectoryGroupListForm.Enabled = True
                PersonalDirectoryGroupListForm.Load_Group()
                PersonalDirectoryGroupListForm.DGV.Focus()
                Me.Close()
            End If
        End If

        ' Ctrl+P reaches here because the first test kept it out of the search; it runs the print
        ' button's handler.
        If K = 16 Then
            pbPrint_Click(pbPrint, New EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' A click toggles the tick of the current row, the same as space.
    ''' </summary>
    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        If myDt.Rows.Count > 0 Then
            If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
            Else
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the tab that is showing is filled; the other tab refreshes on a later selection change
    ''' while it is visible. Any exception, such as having no current row, is swallowed and leaves
    ''' the previous values on screen.
    ''' </summary>
    Public Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        Try
            If TabControl1.SelectedTab.Name = "tabDetail" Then
                ' Concatenating with String.Empty turns a DBNull cell into an empty label.
                lblAdd1.Text = DGV.Item("add1", DGV.CurrentRow.Index).Value & String.Empty
                lblAdd2.Text = DGV.Item("add2", DGV.CurrentRow.Index).Value & String.Empty
                lblState.Text = DGV.Item("state", DGV.CurrentRow.Index).Value & String.Empty
                lblCountry.Text = DGV.Item("country", DGV.CurrentRow.Index).Value & String.Empty
                lblPhone.Text = DGV.Item("phone", DGV.CurrentRow.Index).Value & String.Empty
                lblEmail.Text = DGV.Item("email", DGV.CurrentRow.Index).Value & String.Empty
                ' Date cells are tested for DBNull first because Convert.ToDateTime cannot convert
                ' it; other values show as day, month abbreviation and year.
                If IsDBNull(DGV.Item("dob", DGV.CurrentRow.Index).Value) Then
                    lblDOB.Text = String.Empty
                Else
                    lblDOB.Text = Format(Convert.ToDateTime(DGV.Item("dob", DGV.CurrentRow.Index).Value), "dd-MMM-yyyy")
                End If
                lblMarStat.Text = DGV.Item("married", DGV.CurrentRow.Index).Value & String.Empty
                If IsDBNull(DGV.Item("anndate", DGV.CurrentRow.Index).Value) Then
                    lblAnnDate.Text = String.Empty
                Else
                    lblAnnDate.Text = Format(Convert.ToDateTime(DGV.Item("anndate", DGV.CurrentRow.Index).Value), "dd-MMM-yyyy")
                End If
                lblStatus.Text = DGV.Item("status", DGV.CurrentRow.Index).Value & String.Empty
                If IsDBNull(DGV.Item("edate", DGV.CurrentRow.Index).Value) Then
                    lblDateAdd.Text = String.Empty
                Else
                    lblDateAdd.Text = Format(Convert.ToDateTime(DGV.Item("edate", DGV.CurrentRow.Index).Value), "dd-MMM-yyyy")
                End If
                lblQuery1.Text = DGV.Item("dsc", DGV.CurrentRow.Index).Value & String.Empty
                lblQuery2.Text = DGV.Item("mf1", DGV.CurrentRow.Index).Value & String.Empty
                lblQuery3.Text = DGV.Item("mf2", DGV.CurrentRow.Index).Value & String.Empty

            ElseIf TabControl1.SelectedTab.Name = "tabGroups" Then
                ' Loads the groups mapped to the current member in group-name order. cid goes
                ' through Val, so a non-numeric value becomes 0.
                Dim cn As New OleDbConnection
                cn.ConnectionString = connectionString
                Dim dt As DataTable
                dt = New DataTable
                Try
                cn.Open()
                Dim cmd As New OleDbCommand
                cmd.Connection = cn
                cmd.CommandText = "select g.gname,g.code from memberGroups as g,memberMapping as m where g.code=m.gcode and m.mcode=? order by gname"
                cmd.Parameters.AddWithValue("@a", Val(DGV.Item("cid", DGV.CurrentRow.Index).Value))
                Dim adapt As OleDbDataAdapter
                adapt = New OleDbDataAdapter(cmd)
                adapt.Fill(dt)
                Finally
                    ' The connection is closed even when the query fails, and the outer Catch then
                    ' skips the grid rebuild.
                    cn.Close()
                End Try
                DGV_Power.Rows.Clear()
                Dim srno As Integer = 1
                Dim rm As String
                rm = String.Empty
                If dt.Rows.Count > 0 Then
                    For Each r As DataRow In dt.Rows
                        DGV_Power.Rows.Add()
                        With DGV_Power.Rows(DGV_Power.Rows.Count - 1)
                            .Cells("srno").Value = srno
                            srno = srno + 1
                            .Cells("code").Value = r.Item("code")
                            .Cells("gname").Value = r.Item("gname")
                            ' voucher repeats the group code, and btnDeleteYes_Click reads it from
                            ' here to delete a mapping.
                            .Cells("voucher").Value = r.Item("code")
                        End With
                    Next
                Else
                    ' With no mappings, a single placeholder row appears with voucher 0 and no
                    ' code or serial number.
                    DGV_Power.Rows.Add()
                    With DGV_Power.Rows(DGV_Power.Rows.Count - 1)
                        .Cells("gname").Value = "Mapping Not Find"
                        .Cells("voucher").Value = 0
                    End With
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Wheel scrolling is done by hand, one notch at a time, for deltas of exactly 120.
    ''' </summary>
    Private Sub DGV_MouseWheel(sender As Object, e As MouseEventArgs) Handles DGV.MouseWheel
        If DGV.Rows.Count = 0 Then Exit Sub

        ' Get the first displayed row index
        Dim firstDisplayedRowIndex As Integer = DGV.FirstDisplayedScrollingRowIndex

        ' Get the number of rows in system setting
        Dim lines As Integer = SystemInformation.MouseWheelScrollLines

        ' Check the direction of the mouse wheel
        Select Case e.Delta
            ' With row 10 shown first and three lines per notch, down shows row 13 first and up
            ' shows row 7, clamped to the last row and to 0. Any other delta scrolls nothing but
            ' still moves the current cell below.
            Case -120 ' Down
                ' Scroll down the specified number of rows
                DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.Rows.Count - 1,
                   firstDisplayedRowIndex + lines)

            Case 120 ' Up
                ' Scroll up the specified number of rows
                DGV.FirstDisplayedScrollingRowIndex = Math.Max(0,
                   firstDisplayedRowIndex - lines)
        End Select

        ' The current cell follows the scroll to the cname cell of the top visible row, and the
        ' details refresh to match.
        DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("cname")
        DGV.Focus()
        DGV_SelectionChanged(DGV, New EventArgs)
    End Sub

    Private Sub DGV_Power_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_Power.KeyDown
        ' PageUp in the group grid hands focus back to the member grid.
        If e.KeyCode = Keys.PageUp Then
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Shows one of four named panels with panelShadow behind it, the same size and offset 15
    ''' pixels right and down, so the shadow shows at the lower right. An unknown name does nothing.
    ''' </summary>
    Public Sub Shadow(ByVal pnl As String)
        If pnl = "delete" Then
            panelDelete.Visible = True
            panelShadow.Left = panelDelete.Left + 15
            panelShadow.Top = panelDelete.Top + 15
            panelShadow.Width = panelDelete.Width
            panelShadow.Height = panelDelete.Height
            panelShadow.Visible = True
            panelDelete.BringToFront()
        ElseIf pnl = "filter" Then
            panelFilters.Visible = True
            panelShadow.Left = panelFilters.Left + 15
            panelShadow.Top = panelFilters.Top + 15
            panelShadow.Width = panelFilters.Width
            panelShadow.Height = panelFilters.Height
            panelShadow.Visible = True
            panelFilters.BringToFront()
        ElseIf pnl = "menu" Then
            panelMenu.Visible = True
            panelShadow.Left = panelMenu.Left + 15
            panelShadow.Top = panelMenu.Top + 15
            panelShadow.Width = panelMenu.Width
            panelShadow.Height = panelMenu.Height
            panelShadow.Visible = True
            panelMenu.BringToFront()
        ElseIf pnl = "rptPrint" Then
            panelRptPrint.Visible = True
            panelShadow.Left = panelRptPrint.Left + 15
            panelShadow.Top = panelRptPrint.Top + 15
            panelShadow.Width = panelRptPrint.Width
            panelShadow.Height = panelRptPrint.Height
            panelShadow.Visible = True
            panelRptPrint.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Both delete buttons share these handlers through a late-bound sender. The focused button
    ''' turns blue with white text and reverts on leave.
    ''' </summary>
    Private Sub btnDeleteNo_Enter(sender As Object, e As EventArgs) Handles btnDeleteNo.Enter, btnDeleteYes.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnDeleteNo_Leave(sender As Object, e As EventArgs) Handles btnDeleteNo.Leave, btnDeleteYes.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Esc on either button cancels, the same as No.
    ''' </summary>
    Private Sub btnDeleteNo_KeyDown(sender As Object, e As KeyEventArgs) Handles btnDeleteNo.KeyDown, btnDeleteYes.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnDeleteNo_Click(btnDeleteNo, New EventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Hides the delete panel and returns control to the grid the delete started from, chosen by
    ''' myDelTask. Any other value leaves the panel open.
    ''' </summary>
    Private Sub btnDeleteNo_Click(sender As Object, e As EventArgs) Handles btnDeleteNo.Click
        If myDelTask = "customer" Then
            panelDelete.Visible = False
            panelShadow.Visible = False
            panelFooter.Enabled = True
            DGV.Enabled = True
            DGV.Focus()
        ElseIf myDelTask = "power" Then
            panelDelete.Visible = False
            panelShadow.Visible = False
            panelFooter.Enabled = True
            DGV_Power.Enabled = True
            DGV_Power.Focus()
        End If
    End Sub

    ''' <summary>
    ''' "customer" deletes the current member, and "power" deletes one mapping between the current
    ''' member and the group selected in DGV_Power. A failure before the panel is hidden leaves it
    ''' open, with the connection closed and focus on DGV.
    ''' </summary>
    Private Sub btnDeleteYes_Click(sender As Object, e As EventArgs) Handles btnDeleteYes.Click
        Dim CMDe As New OleDbCommand
        Dim cn As New OleDbConnection
        Try
            cn.ConnectionString = connectionString
            cn.Open()
            If myDelTask = "customer" Then
                CMDe.Connection = cn
                CMDe.CommandText = "delete from members where cid=?"
                CMDe.Parameters.AddWithValue("@cid", DGV.Item("cid", DGV.CurrentRow.Index).Value)
                CMDe.ExecuteNonQuery()
                ' Removing the row shifts the current row to a neighbour, and the following steps
                ' make that row's cname the current cell.
                DGV.Rows.RemoveAt(DGV.CurrentRow.Index)
                panelDelete.Visible = False
                panelShadow.Visible = False
                panelFooter.Enabled = True
                DGV.Enabled = True
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index).Cells("cname")
                DGV.Focus()
            ElseIf myDelTask = "power" Then
                CMDe = New OleDbCommand
                CMDe.Connection = cn
                CMDe.CommandText = "delete from memberMapping where mcode=? and gcode=?"
                CMDe.Parameters.AddWithValue("@mcode", DGV.Item("cid", DGV.CurrentRow.Index).Value)
                ' The group code comes from the voucher cell filled by DGV_SelectionChanged.
                CMDe.Parameters.AddWithValue("@gcode", DGV_Power.Item("voucher", DGV_Power.CurrentRow.Index).Value)
                CMDe.ExecuteNonQuery()
                panelDelete.Visible = False
                panelShadow.Visible = False
                panelFooter.Enabled = True
                DGV.Enabled = True
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index).Cells("cname")
                DGV.Focus()
                ' Re-running the selection handler reloads the group grid so the removed mapping
                ' disappears.
                DGV_SelectionChanged(DGV, New EventArgs)
            End If
            cn.Close()
        Catch ex As Exception
            cn.Close()
            DGV.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the mapping for group myGroupCode from the ticked rows inside one transaction. Unless
    ''' myGroupMember is "unmapped", the group's existing rows are deleted first, so the result is
    ''' exactly the ticked members; in "unmapped" mode ticked members are only added. Any error
    ''' rolls back and rethrows, and Finally closes the connection and both wait windows either way.
    ''' </summary>
    Sub SaveMapping()
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Dim CMDu As New OleDbCommand
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        Dim tr As OleDbTransaction = Nothing
        Try
        cn.Open()
        tr = cn.BeginTransaction()
        If myGroupMember <> "unmapped" Then
            pleasewaitform.lblMsg1.Text = "Deleting Old Records"
            pleasewaitform.Refresh()
            Dim CMDe As New OleDbCommand With {
                .Connection = cn,
                .Transaction = tr,
                .CommandText = "delete from memberMapping where gcode=? "
            }
            CMDe.Parameters.AddWithValue("@gcode", myGroupCode)
            CMDe.ExecuteNonQuery()
        End If
        pleasewaitform.lblMsg1.Text = "Saving Mapping"
        pleasewaitform.Refresh()
        For Each row As DataGridViewRow In DGV.Rows
            ' Each ticked row inserts one member and group pair; unticked rows insert nothing.
            If row.Cells("check").Value = True Then
                Dim CMDi As New OleDbCommand With {
                    .Connection = cn,
                    .Transaction = tr,
                    .CommandText = "insert into memberMapping(mcode,gcode) values(?,?) "
                }
                CMDi.Parameters.AddWithValue("@mcode", row.Cells("cid").Value)
                CMDi.Parameters.AddWithValue("@gcode", myGroupCode)
                CMDi.ExecuteNonQuery()
            End If
        Next
        tr.Commit()
        Catch
            If tr IsNot Nothing Then tr.Rollback()
            Throw
        Finally
        cn.Close()
        pleasewaitform.Close()
        WaitShadow.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads rows of mdis whose ccode is empty and whose gene1 is not; GROUP BY yields each gene1,
    ''' gene2, gene3 combination once. The form stays disabled until the import ends.
    ''' </summary>
    Private Sub Import_FromJob()
        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Importing Customer"
        ' The "With Power" line appears only when comptype contains OPTICAL.
        If InStr(comptype, "OPTICAL") > 0 Then
            pleasewaitform.lblMsg2.Text = "With Power"
        End If
        Me.Refresh()
        pleasewaitform.Refresh()
        Dim cn As New OleDbConnection With {
            .ConnectionString = connectionString
        }
        Try
        cn.Open()
        Dim cmd As New OleDbCommand With {
            .Connection = cn
        }
        cmd.CommandText = "select gene1,gene2,gene3 from mdis where ccode='' and gene1<>'' group by gene1,gene2,gene3"
        Dim adapt As New OleDbDataAdapter(cmd)
        Dim dtImport As New DataTable
        adapt.Fill(dtImport)

        For Each r As DataRow In dtImport.Rows
            cmd = New OleDbCommand With {
               .Connection = cn
           }
            ' Each combination is matched to a customer by cname = gene1 and mobile = gene2.
            cmd.CommandText = "select * from customer where cname=? and mobile=? "
            cmd.Parameters.AddWithValue("@a", r.Item("gene1"))
            cmd.Parameters.AddWithValue("@b", r.Item("gene2"))
            Dim adapt2 As New OleDbDataAdapter(cmd)
            Dim dt2 As New DataTable
            adapt2.Fill(dt2)
            ' With no match, the three values go to CreateCustomer_FromImport. Otherwise the first
            ' matching customer's code goes with them to Create_PowerFromImport.
            If dt2.Rows.Count = 0 Then
                StudentListForm.CreateCustomer_FromImport(r.Item("gene1"), r.Item("gene2"), r.Item("gene3"))

            Else
                StudentListForm.Create_PowerFromImport(dt2.Rows(0).Item("code"), r.Item("gene1"), r.Item("gene2"), r.Item("gene3"))
            End If

        Next
        Catch
            ' On failure the wait windows close and the form is re-enabled before the error is
            ' rethrown, so the form is not left disabled.
            cn.Close()
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
            Throw
        End Try
        cn.Close()
        pleasewaitform.Close()
        WaitShadow.Close()
        ' The member list is reloaded only after a successful import.
        Load_Members()
        Me.Enabled = True
        DGV.Focus()
    End Sub
End Class
