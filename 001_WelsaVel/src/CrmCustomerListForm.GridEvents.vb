' Keyboard and mouse handling for the customer grid DGV and the optical power grid DGV_Power.
' Typed characters build a search text in lblSearch, which becomes a row filter on a new DataView
' over myDt and is rebound as the grid's data source. Control keys instead tick or clear the
' "check" column, start a customer import in the background, or print. Row selection fills the
' detail labels or loads grouped optical power records. DGV_Power's keys open
' OpticalPowerDetailForm or start a delete for the current DGV customer.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports WelsaVel.AI
Imports System.Net.Http
Imports TaxProEInvoice.API
Imports WavesWhatsApp

Partial Public Class CrmCustomerListForm
    Inherits System.Windows.Forms.Form

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        ' KeyAsc is the character code. The label L3 later sets it to 0 so that, after a search
        ' keystroke, the check, import and print sections at L4 all stay idle.
        Dim KeyAsc As Integer = Asc(e.KeyChar)
        JetLoad_KeyPress(KeyAsc, sender, Me)

        ' Space reaches the check toggle only while the search text is empty; otherwise it is
        ' appended, so several words can be searched.
        If myDt.Rows.Count > 0 And lblSearch.Text.Length = 0 And KeyAsc = 32 Then GoTo L4 'check row
        If myDt.Rows.Count > 0 And KeyAsc = 42 Then GoTo L4 'check row
        If myDt.Rows.Count > 0 And KeyAsc = 45 Then GoTo L4 'check row
        If myDt.Rows.Count > 0 And KeyAsc = 43 Then GoTo L4 'check row
        If myDt.Rows.Count > 0 And KeyAsc = 47 Then GoTo L4 'check row
        ' With an empty table no search runs and the check block is skipped, but the Ctrl+V import
        ' and the print key below still work.
        If myDt.Rows.Count = 0 Then GoTo L4
        If KeyAsc = 16 Then GoTo L4
        If meLoadFrom = "mainform" And KeyAsc = 22 Then GoTo L4

        ' Enter and Esc neither change the search nor act on checks.
        If KeyAsc = 13 Or KeyAsc = 27 Then GoTo L3

        ' Backspace drops the last search character. Any other key, except those excluded below,
        ' is appended and the whole text is upper-cased.
        If KeyAsc = 8 Then
            Dim lens As Integer = Len(lblSearch.Text)
            If lens > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left$(lblSearch.Text, lens - 1)
        ElseIf Not (KeyAsc = 27 Or KeyAsc = 13 Or KeyAsc = 37 Or KeyAsc = 18 Or KeyAsc = 91) Then
            ' % and [ stay out: the view's LIKE filter below reads them as pattern characters.
            lblSearch.Text = UCase(lblSearch.Text & Chr(KeyAsc))
        End If

        ' A row whose index column does not start with the trimmed search text turns blue. When
        ' the text is empty, X is 0, so every row turns blue.
        For i As Integer = 0 To DGV.Rows.Count - 1
            X = Len(Trim(lblSearch.Text))
            If Not (Microsoft.VisualBasic.Left$(DGV.Item(myIndexOn, i).Value, X) = Trim(lblSearch.Text) And X > 0) Then
                DGV.Rows(i).DefaultCellStyle.ForeColor = Color.Blue
            End If
        Next

        If KeyAsc = 27 Or KeyAsc = 13 Or KeyAsc = 37 Or KeyAsc = 18 Or KeyAsc = 91 Then
            GoTo L3
        End If

        Dim dv As DataView
        Dim sqlWhere As String = String.Empty
        ' Every filter starts by excluding rows with an empty cname. The clauses built below are
        ' ANDed onto it.
        SqlFilter = "cname<>'' "
        Try
            ' Index mode "A" matches from the start of searchKey. Other modes match anywhere in
            ' the myIndexOn column.
            If UserSettingModule.uset_CustomerIndex = "A" Then
                If InStr(lblSearch.Text, " ") > 0 Then
                    Try
                        ' The loop runs to the text length rather than the word count. Indexing
                        ' past the last word throws, and the empty Catch ends the loop keeping the
                        ' clauses already built. For "RAM KUMAR" this gives searchKey like 'RAM%'
                        ' and searchKey like '% KUMAR%', meaning it starts with RAM and has a word
                        ' starting with KUMAR.
                        For m As Integer = 0 To Len(lblSearch.Text)
                            ' Single quotes are doubled so a name like O'NEIL stays a valid string
                            ' literal in the filter.
                            Dim srcval As String = Split(lblSearch.Text, " ")(m).Replace("'", "''")
                            If m = 0 Then
                                sqlWhere = sqlWhere & " and (searchKey like '" & srcval & "%') "
                            Else
                                sqlWhere = sqlWhere & " and (searchKey like '% " & srcval & "%') "
                            End If
                        Next m
                    Catch ex As Exception
                    End Try
                Else
                    ' For a single word, a match on either cname or searchKey prefix is enough.
                    sqlWhere = " AND (cname like '" & UCase(lblSearch.Text).Replace("'", "''") & "%' OR searchKey like '" & UCase(lblSearch.Text).Replace("'", "''") & "%') "
                End If
                dv = New DataView(myDt, SqlFilter & sqlWhere, SqlOrder, DataViewRowState.CurrentRows)
            Else
                If InStr(lblSearch.Text, " ") > 0 Then
                    Try
                        ' Same word loop as above, but the first word may appear anywhere in the
                        ' index column. Later words must follow a space.
                        For m As Integer = 0 To Len(lblSearch.Text)
                            Dim srcval As String = Split(lblSearch.Text, " ")(m).Replace("'", "''")
                            If m = 0 Then
                                sqlWhere = sqlWhere & " and (" & myIndexOn & " like '%" & srcval & "%') "
                            Else
                                sqlWhere = sqlWhere & " and (" & myIndexOn & " like '% " & srcval & "%') "
                            End If
                        Next m
                    Catch ex As Exception
                    End Try
                Else
                    ' A single word is searched as a substring of the index column, mailnam or
                    ' scode.
                    sqlWhere = " AND (" & myIndexOn & " like '%" & UCase(lblSearch.Text).Replace("'", "''") & "%' OR mailnam like '%" & UCase(lblSearch.Text).Replace("'", "''") & "%' OR scode like '%" & UCase(lblSearch.Text).Replace("'", "''") & "%') "
                End If
                dv = New DataView(myDt, SqlFilter & sqlWhere, SqlOrder, DataViewRowState.CurrentRows)
            End If
        Catch ex As Exception
            ' Reached when building the view throws, for example when the filter expression is
            ' rejected. It falls back to a substring search on searchKey or cname.
            sqlWhere = " and (searchKey like '%" & UCase(lblSearch.Text).Replace("'", "''") & "%' OR cname like '%" & UCase(lblSearch.Text).Replace("'", "''") & "%') "
            dv = New DataView(myDt, SqlFilter & sqlWhere, SqlOrder, DataViewRowState.CurrentRows)
        End Try

        ' Only a non-empty result replaces the grid's data source, so a miss leaves the previous
        ' rows on screen.
        If dv.Count > 0 Then
            DGV.DataSource = dv
            lblCount.Text = DGV.Rows.Count
        Else
            MessageForm.meLoadFrom = Me
            MessageForm.meFocusTo = DGV
            MessageForm.msg1 = "Sorry !"
            MessageForm.msg2 = Trim(lblSearch.Text)
            MessageForm.msg3 = "Not found"
            MessageForm.Show()
            ' After a miss, the last typed character is removed, so the search text returns to the
            ' last text that still matched.
            Dim lens As Integer = Len(lblSearch.Text)
            If lens > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left$(lblSearch.Text, lens - 1)
        End If
L3:
        KeyAsc = 0
L4:
        ' Check keys: + ticks and - clears the current row, and both then move to the next row's
        ' check cell. Space toggles the current row, * ticks all rows and / clears all rows. Focus
        ' does not move past the last row.
        If myDt.Rows.Count > 0 Then
            If KeyAsc = 43 Then '+
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows.Item(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyAsc = 45 Then '-
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows.Item(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyAsc = 32 Then 'space
                If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then
                    DGV.Item("check", DGV.CurrentRow.Index).Value = False
                Else
                    DGV.Item("check", DGV.CurrentRow.Index).Value = True
                End If
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows.Item(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyAsc = 42 Then ' * (star)
                For i As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = True
                Next
            ElseIf KeyAsc = 47 Then '/
                For i As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = False
                Next
            End If
        End If


        ' reply 6 is the Yes answer of MsgBox. The form is disabled and the wait overlay shown
        ' before the import runs on a BackgroundWorker through the DoWork and RunWorkerCompleted
        ' handlers named here.
        If meLoadFrom = "mainform" And KeyAsc = 22 And CompanyModule.comptype <> "SCHOOL" Then '22=ctrl+v
            reply = MsgBox("Import From Transaction", MsgBoxStyle.YesNo)
            If reply = 6 Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.lblMsg1.Text = "Importing Customer"
                ' Company types containing "OPTICAL" also show "With Power" on the wait form.
                If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                    pleasewaitform.lblMsg2.Text = "With Power"
                End If
                Refresh()
                pleasewaitform.Refresh()
                Dim bw = New BackgroundWorker()
                AddHandler bw.DoWork, AddressOf Import_FromJob_DoWork
                AddHandler bw.RunWorkerCompleted, AddressOf Import_FromJob_RunWorkerCompleted
                bw.RunWorkerAsync()
            End If
        End If

        ' Code 16 skipped the search at the top, so it arrives here unchanged and runs the print
        ' button's handler.
        If KeyAsc = 16 Then 'ctrl+P
            pbPrint_Click(pbPrint, New System.EventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Any click on the grid flips the check value of the current row, whichever cell was clicked.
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

    Private Sub DGV_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellClick
        ' Header clicks give a negative row or column index and are ignored.
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
        If DGV.Columns(e.ColumnIndex).Name = "mobile" Then
            ' Clicking a mobile cell sends a "Call" notification carrying that number to the
            ' logged-in user's own mobile. Nothing is sent when the user has no mobile number.
            If Trim(UserPowerModule.UserPower.UserMobileNo & String.Empty).Length > 0 Then
                Dim arg As New transactionmodule.ArgumentNotification
                arg._msg = DGV.Rows(e.RowIndex).Cells("mobile").Value
                arg._toMobile = Trim(UserPowerModule.UserPower.UserMobileNo & String.Empty)
                arg._totype = "O"
                arg._notify_type = "Call"
                arg._voucherno = 0
                arg._entry_type_for_title = "Call"
                ' If the notification worker is already busy, the request is dropped rather than
                ' queued.
                If Not MainMdi.bgwNotification.IsBusy Then MainMdi.bgwNotification.RunWorkerAsync(arg)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Public, and also called from DGV_MouseWheel, so detail panes refresh after scrolling as well
    ''' as after selection. Only the pane of the selected tab is filled.
    ''' </summary>
    Public Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        Dim cn As OleDbConnection = Nothing
        Try
            If TabControl1.SelectedTab.Name = "tabDetail" Then
                lblAdd1.Text = DGV.Item("add1", DGV.CurrentRow.Index).Value & String.Empty
                lblAdd2.Text = DGV.Item("add2", DGV.CurrentRow.Index).Value & String.Empty
                lblState.Text = DGV.Item("state", DGV.CurrentRow.Index).Value & String.Empty
                lblCountry.Text = DGV.Item("country", DGV.CurrentRow.Index).Value & String.Empty
                lblPhone.Text = DGV.Item("phone", DGV.CurrentRow.Index).Value & String.Empty
                lblEmail.Text = DGV.Item("email", DGV.CurrentRow.Index).Value & String.Empty
                ' DBNull dates show as blank; other dates are shown as dd-MMM-yyyy.
                If IsDBNull(DGV.Item("dob", DGV.CurrentRow.Index).Value) Then
                    lblDOB.Text = String.Empty
                Else
                    lblDOB.Text = Format(Convert.ToDateTime(DGV.Item("dob", DGV.CurrentRow.Index).Value), "dd-MMM-yyyy")
                End If
                lblMarStat.Text = DGV.Item("married", DGV.CurrentRow.Index).Value
                If IsDBNull(DGV.Item("anndate", DGV.CurrentRow.Index).Value) Then
                    lblAnnDate.Text = String.Empty
                Else
                    lblAnnDate.Text = Format(Convert.ToDateTime(DGV.Item("anndate", DGV.CurrentRow.Index).Value), "dd-MMM-yyyy")
                End If
                lblStatus.Text = DGV.Item("status", DGV.CurrentRow.Index).Value
                If IsDBNull(DGV.Item("edate", DGV.CurrentRow.Index).Value) Then
                    lblDateAdd.Text = String.Empty
                Else
                    lblDateAdd.Text = Format(Convert.ToDateTime(DGV.Item("edate", DGV.CurrentRow.Index).Value), "dd-MMM-yyyy")
                End If
                lblQuery1.Text = DGV.Item("dsc", DGV.CurrentRow.Index).Value & String.Empty
                lblQuery2.Text = DGV.Item("mf1", DGV.CurrentRow.Index).Value & String.Empty
                lblQuery3.Text = DGV.Item("mf2", DGV.CurrentRow.Index).Value & String.Empty

            ElseIf TabControl1.SelectedTab.Name = "tabOptical" Then
                cn = New OleDbConnection
                cn.ConnectionString = CompanyModule.connectionString
                cn.Open()

                Dim cmd As New OleDbCommand
                cmd.Connection = cn
                ' The query orders by mf9 and mf10, then newest edate first, then eye descending.
                ' The grouping below merges only adjacent rows, so it relies on this order keeping
                ' each voucher's rows together.
                cmd.CommandText = "select * from Opower where ccode=? order by mf9,mf10,year(edate) desc,month(edate) desc,day(edate) desc,eye desc"
                ' The customer id is passed through Val, so a non-numeric cid is sent as 0.
                cmd.Parameters.AddWithValue("@a", Val(DGV.Item("cid", DGV.CurrentRow.Index).Value))

                Dim da As New OleDbDataAdapter(cmd)
                Dim dt As New DataTable
                da.Fill(dt)
                cn.Close()

                DGV_Power.Rows.Clear()
                Dim srno As Integer = 1
                Dim pvoucher As String = String.Empty
                If dt.Rows.Count > 0 Then
                    DGV_Power.Columns("remark").Width = LblPRemark.Width
                    For Each ro As DataRow In dt.Rows
                        ' Rows sharing the key voucher+mf9+mf10 with the previous row go into the
                        ' same grid row. A new key adds a new row.
                        If pvoucher <> ro("voucher").ToString & ro("mf9") & ro("mf10") Then
                            DGV_Power.Rows.Add()
                        End If

                        With DGV_Power.Rows(DGV_Power.Rows.Count - 1)

                            ' Serial number, date and remark are written only by the first row of
                            ' each group. Serial numbers count groups, not records.
                            If pvoucher <> ro("voucher").ToString & ro("mf9") & ro("mf10") Then
                                .Cells("srno").Value = srno
                                .Cells("date").Value = Format(ro("edate"), "dd-MM-yy")
                                .Cells("remark").Value = Trim(ro("mf1") & String.Empty)
                                srno += 1
                            End If
                            ' Later rows of a group stack their values under earlier ones with new
                            ' lines. For voucher 12 with an R row then an L row, the eye cell
                            ' reads "R" newline "L".
                            .Cells("eye").Value = IIf(.Cells("eye").Value IsNot Nothing, .Cells("eye").Value & vbNewLine & ro("eye"), ro("eye"))
                            .Cells("sph").Value = IIf(.Cells("sph").Value IsNot Nothing, .Cells("sph").Value & vbNewLine & ro("sph"), ro("sph"))
                            .Cells("cyl").Value = IIf(.Cells("cyl").Value IsNot Nothing, .Cells("cyl").Value & vbNewLine & ro("cyl"), ro("cyl"))
                            .Cells("axis").Value = IIf(.Cells("axis").Value IsNot Nothing, .Cells("axis").Value & vbNewLine & ro("axis"), ro("axis"))
                            .Cells("addd").Value = IIf(.Cells("addd").Value IsNot Nothing, .Cells("addd").Value & vbNewLine & ro("addd"), ro("addd"))
                            .Cells("vision").Value = IIf(.Cells("vision").Value IsNot Nothing, .Cells("vision").Value & vbNewLine & ro("vision"), ro("vision"))
                            ' icode, fcode and voucher are overwritten by each row, so the last
                            ' row of the group wins.
                            .Cells("icode").Value = ro("icode")
                            .Cells("fcode").Value = ro("fcode")
                            .Cells("voucher").Value = ro("voucher")
                        End With
                        pvoucher = ro("voucher").ToString & ro("mf9") & ro("mf10")
                    Next

                    ' Called directly so the "More" labels reflect the freshly filled grid.
                    DGV_Power_SelectionChanged(DGV_Power, New System.EventArgs)
                Else
                    ' With no records, a placeholder row prompts for F2. Its voucher of 0 keeps
                    ' F3/Enter from opening a modify.
                    DGV_Power.Rows.Add()
                    With DGV_Power.Rows(DGV_Power.Rows.Count - 1)
                        .Cells("date").Value = "Press F2"
                        .Cells("voucher").Value = 0
                    End With
                    DGV_Power_SelectionChanged(DGV_Power, New System.EventArgs)
                End If

            End If

        Catch ex As Exception

        Finally
            ' The connection is also closed here, so a failure after Open still releases it.
            If Not cn Is Nothing Then cn.Close()
        End Try
    End Sub

    Private Sub DGV_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles DGV.MouseWheel
        If DGV.Rows.Count = 0 Then Exit Sub
        Dim offset As Integer = DGV.FirstDisplayedScrollingRowIndex
        Dim scrollLines As Integer = SystemInformation.MouseWheelScrollLines
        ' Only exact single notches of 120 scroll. Each notch moves by the system's wheel line
        ' count, clamped to the row range. For example, offset 10, 3 lines and delta -120 give 13.
        Select Case e.Delta
            Case -120
                DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.RowCount - 1, offset + scrollLines)
            Case 120
                DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, offset - scrollLines)
        End Select
        ' The current cell follows the first visible row, so the selected customer changes with
        ' the wheel.
        DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("cname")
        DGV.Focus()
        DGV_SelectionChanged(DGV, New System.EventArgs)
    End Sub

    Private Sub DGV_Power_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_Power.KeyDown
        If e.KeyCode = Keys.PageUp Then
            DGV.Focus()
        ElseIf e.KeyCode = Keys.F2 Then
            Me.Enabled = False
            WaitShadow.Close()
            WaitShadow.Show()

            OpticalPowerDetailForm.myCusCode = DGV.Item("cid", DGV.CurrentRow.Index).Value
            OpticalPowerDetailForm.myCustMobile = DGV.Item("mobile", DGV.CurrentRow.Index).Value & String.Empty
            OpticalPowerDetailForm.myCustName = DGV.Item("cname", DGV.CurrentRow.Index).Value
            OpticalPowerDetailForm.meLoadAs = "new"
            OpticalPowerDetailForm.meLoadFrom = Me.Name
            WaitShadow.ShadoAlign(OpticalPowerDetailForm)
            OpticalPowerDetailForm.txtR_sph.Focus()
        ElseIf ((e.KeyCode = Keys.F3) Or e.KeyCode = Keys.Enter) And Val(DGV_Power.Item("voucher", DGV_Power.CurrentRow.Index).Value) > 0 Then
            Me.Enabled = False
            WaitShadow.Close()
            WaitShadow.Show()

            OpticalPowerDetailForm.myCusCode = DGV.Item("cid", DGV.CurrentRow.Index).Value
            OpticalPowerDetailForm.myCustMobile = DGV.Item("mobile", DGV.CurrentRow.Index).Value & String.Empty
            OpticalPowerDetailForm.myCustName = DGV.Item("cname", DGV.CurrentRow.Index).Value
            OpticalPowerDetailForm.myVoucher = DGV_Power.Item("voucher", DGV_Power.CurrentRow.Index).Value

            OpticalPowerDetailForm.meLoadAs = "modify"
            OpticalPowerDetailForm.meLoadFrom = Me.Name
            WaitShadow.ShadoAlign(OpticalPowerDetailForm)
            OpticalPowerDetailForm.txtR_sph.Focus()
        ElseIf e.KeyCode = Keys.Delete Then
            ' Delete only opens the confirmation overlay with No focused. myDelTask "power"
            ' records what the confirmation will delete.
            myDelTask = "power"
            DGV.Enabled = False
            panelFooter.Enabled = False
            Shadow("delete")
            btnDeleteNo.Focus()
            Label3.Text = "Delete Power"
        End If
    End Sub

    Private Sub DGV_Power_SelectionChanged(sender As Object, e As System.EventArgs) Handles DGV_Power.SelectionChanged
        ' Label19 counts the rows scrolled above the visible window, and Label21 counts the rows
        ' below it. With 10 rows, the first visible at index 2 and 5 rows visible, they read "More
        ' 2" and "More 3".
        If DGV_Power.FirstDisplayedScrollingRowIndex > 0 Then
            Label19.Text = "More " & DGV_Power.FirstDisplayedScrollingRowIndex
        Else
            Label19.Text = ""
        End If

        If DGV_Power.Rows.Count - (DGV_Power.FirstDisplayedScrollingRowIndex + DGV_Power.DisplayedRowCount(True)) > 0 Then
            Label21.Text = "More " & DGV_Power.Rows.Count - (DGV_Power.FirstDisplayedScrollingRowIndex + DGV_Power.DisplayedRowCount(True))
        Else
            Label21.Text = ""
        End If
    End Sub

End Class
