' Handles keyboard and mouse use of the customer grid on this list form, plus deleting one
' customer and importing customers from the mdis table. Typed keys build a search string in
' lblSearch that selects and colours matching rows. A fixed set of keys instead checks or unchecks
' rows, prints, or starts the import; the search path zeroes the key code so those later actions
' do not also fire. Shadow puts a shadow panel behind whichever popup panel is shown, and the
' delete buttons close that popup. Import_FromJob walks distinct name, mobile and address triples
' from mdis and creates or matches a customer for each, then reloads the grid.
Imports System.Data.OleDb
Imports System.Resources
Partial Public Class ComplainListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on the key's character code. The search branch runs first, and the check, import and
    ''' print actions follow it, keyed on the same code.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim kce As Integer = Asc(e.KeyChar)
        ' Every key goes to JetLoad_KeyPress before any handling here.
        JetLoad_KeyPress(kce, sender, Me)

        ' The long condition below skips the search branch in these cases: an empty grid, the keys
        ' 42, 45, 43 and 47, 32 while the search text is empty, 16, and 22 when opened from
        ' mainform. Only in those cases does kce keep its value for the actions further down.
        Dim mylen As Integer
        'shift hold - 16
        If (myDt.Rows.Count > 0 And lblSearch.Text.Length = 0 And kce = 32) Or (myDt.Rows.Count > 0 And kce = 42) Or (myDt.Rows.Count > 0 And kce = 45) Or (myDt.Rows.Count > 0 And kce = 43) Or (myDt.Rows.Count > 0 And kce = 47) Or myDt.Rows.Count = 0 Or kce = 16 Or (meLoadFrom = "mainform" And kce = 22) Then
        Else
            ' Once the search branch is entered, Enter and Esc leave the search text untouched.
            If kce <> 13 And kce <> 27 Then 'enter /esc  TO BE EXCLUDED 
                ' Backspace drops the last search character; on empty text it does nothing. It
                ' still falls through to the search below, so the selection follows the shortened
                ' text.
                If kce = 8 Then 'remove a letter
                    mylen = Len(lblSearch.Text)
                    If mylen > 0 Then
                        lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, mylen - 1)
                    End If
                ElseIf kce = 27 Or kce = 13 Or kce = 18 Then  'escape / enter to be excluded
                    'don't do anything
                Else
                    ' Every appended character upper-cases the whole search text.
                    lblSearch.Text = UCase(lblSearch.Text & Chr(kce))
                End If

                'reset the forecolor to blue which may have been set earlier
                For i = 0 To DGV.Rows.Count - 1
                    ' Rows whose myIndexOn value does not start with the trimmed search text go
                    ' blue. With empty text, x is 0 and every row goes blue. Matching rows keep
                    ' whatever colour they had until the pass below sets navy.
                    x = Len(Trim(lblSearch.Text))
                    If Not (Microsoft.VisualBasic.Left(DGV(myIndexOn, i).Value, x) = Trim(lblSearch.Text) And x > 0) Then
                        DGV.Rows(i).DefaultCellStyle.ForeColor = Color.Blue
                    End If
                Next

                If kce = 27 Or kce = 13 Or kce = 18 Then  'escape / enter to be excluded
                    'don't do anything
                Else
                    ' x is the untrimmed length here, unlike the trimmed length used in the reset
                    ' loop above.
                    x = Len(lblSearch.Text)
                    ' found_flag limits selection and scrolling to the first matching row; later
                    ' matches are only coloured.
                    Dim found_flag = 0
                    For i = 0 To DGV.Rows.Count - 1
                        If uset_CustomerIndex = "A" Then
                            ' In mode "A" a row matches when the joined code, cname, fname, city
                            ' and mobile text contains the search text anywhere. InStr gives a
                            ' position, and And with found_flag = 0 is nonzero only while no row
                            ' is selected yet. With empty search text InStr returns 1, so row 0 is
                            ' selected but not coloured.
                            If (InStr(Trim(DGV("code", i).Value) + Trim(DGV("cname", i).Value) + Trim(DGV("fname", i).Value) + Trim(DGV("city", i).Value) + Trim(DGV("mobile", i).Value), lblSearch.Text) And (found_flag = 0)) Then
                                DGV.Rows(i).Selected = True
                                DGV.CurrentCell = DGV.Rows(i).Cells(myIndexOn)
                                ' Keeps three rows above the match visible. For a match at row 10
                                ' the first shown row is 7; for rows 0 to 3 it is row 0.
                                DGV.FirstDisplayedScrollingRowIndex = IIf(i > 3, i - 3, 0)
                                If x > 0 Then DGV.Rows(i).DefaultCellStyle.ForeColor = Color.Navy
                                found_flag = 1
                                ' Called directly because the code above moves the selection
                                ' itself.
                                DGV_SelectionChanged(DGV, New System.EventArgs())
                            End If
                            If (InStr(Trim(DGV("code", i).Value) + Trim(DGV("cname", i).Value) + Trim(DGV("fname", i).Value) + Trim(DGV("city", i).Value) + Trim(DGV("mobile", i).Value), lblSearch.Text) And (x > 0)) Then
                                DGV.Rows(i).DefaultCellStyle.ForeColor = Color.Navy
                            End If
                        Else
                            ' In other modes a row matches only when its myIndexOn value starts
                            ' with the search text. For example, search "RA" matches "RAMESH"
                            ' because the first 2 characters are equal. With x = 0 both sides are
                            ' empty, so row 0 is selected.
                            If Microsoft.VisualBasic.Left(DGV(myIndexOn, i).Value, x) = lblSearch.Text And found_flag = 0 Then
                                DGV.Rows(i).Selected = True
                                DGV.CurrentCell = DGV.Rows(i).Cells(myIndexOn)
                                DGV.FirstDisplayedScrollingRowIndex = IIf(i > 3, i - 3, 0)
                                If x > 0 Then DGV.Rows(i).DefaultCellStyle.ForeColor = Color.Navy
                                found_flag = 1
                                DGV_SelectionChanged(DGV, New System.EventArgs())
                            End If
                            If Microsoft.VisualBasic.Left(DGV(myIndexOn, i).Value, x) = lblSearch.Text And x > 0 Then
                                DGV.Rows(i).DefaultCellStyle.ForeColor = Color.Navy
                            End If
                        End If
                    Next
                    ' On a miss the last character is dropped, so the key that caused the miss is
                    ' undone. For example, "RAX" goes back to "RA".
                    If found_flag <> 1 And x > 0 Then  'search not found
                        MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                        mylen = Len(lblSearch.Text)
                        If mylen > 0 Then
                            lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, mylen - 1)
                        End If
                    End If
                End If  'kce check
            End If

            ' Zeroing kce stops the check, import and print blocks below from acting on a key
            ' already used for searching.
            kce = 0
        End If

        If myDt.Rows.Count > 0 Then
            ' Plus sets the current row's check cell to True and moves to the check cell of the
            ' next row. On the last row the current cell stays put.
            If kce = 43 Then  'generating after this statement that if pressed on check box and + sign is pressed then it checks and moves to next line
                DGV("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If kce = 45 Then    'generating after this statement that if pressed on check box and minus sign is pressed then it unchecks and moves to next line
                DGV("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            ' Space reaches here only when the search text is empty. Otherwise the condition above
            ' routes it into the search as a typed character.
            If kce = 32 Then    'generating after this statement that if pressed on check box and spacebar is pressed then it toggles checkbox and moves to next line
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
            ' Key 42 checks every row and key 47 unchecks every row. Neither moves the current
            ' cell.
            If kce = 42 Then
                For i = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = True
                Next
            ElseIf kce = 47 Then
                For i = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = False
                Next
            End If
        End If  'DT count >0
        ' Import runs only when the form was loaded from mainform and comptype is not "SCHOOL",
        ' and the user answers Yes.
        If meLoadFrom = "mainform" And kce = 22 Then  '22=alt+v 
            If comptype <> "SCHOOL" Then
                reply = MsgBox("Import From Transaction", MsgBoxStyle.YesNo)
                If reply = vbYes Then
                    Import_FromJob()
                End If
            End If
        End If
        If kce = 16 Then '16 for shift + p for print
            pbPrint_Click(pbPrint, New EventArgs())
        End If

    End Sub
    ''' <summary>
    ''' Clicking anywhere in a row toggles that row's check cell. Nothing happens when the table
    ''' behind the grid is empty.
    ''' </summary>
    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        'to toggle check box in effect of clicking on the cell
        If myDt.Rows.Count > 0 Then
            If DGV("check", DGV.CurrentRow.Index).Value = True Then
                DGV("check", DGV.CurrentRow.Index).Value = False
            Else
                DGV("check", DGV.CurrentRow.Index).Value = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Has no body. The key search, the mouse wheel and the import reload paths call it directly
    ''' after moving the current cell, so code added here runs on those moves too.
    ''' </summary>
    Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
    End Sub
    ''' <summary>
    ''' Scrolls by the system's wheel line count and clamps the result to the valid rows. For
    ''' example, top row 10 with 3 lines moves to 13 going down or 7 going up. A delta other than
    ''' exactly 120 or -120 does not scroll, but the current cell is still reset.
    ''' </summary>
    Private Sub DGV_MouseWheel(sender As Object, e As MouseEventArgs) Handles DGV.MouseWheel
        If DGV.Rows.Count = 0 Then Exit Sub
        Dim intCount As Integer = DGV.FirstDisplayedScrollingRowIndex
        Dim intScrollSize As Integer = SystemInformation.MouseWheelScrollLines
        If e.Delta = -120 Then 'Downwards
            DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.Rows.Count - 1, intCount + intScrollSize)
        ElseIf e.Delta = 120 Then 'Upwards
            DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, intCount - intScrollSize)
        End If
        ' The current cell moves to the cname cell of the new top row, so keyboard work continues
        ' from what is visible.
        DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("cname")
        DGV.Focus()
        DGV_SelectionChanged(DGV, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' Shows the named panel and sizes panelShadow to match, placed 15 pixels right and down. The
    ''' panel is then brought in front of that shadow. An unknown name changes nothing.
    ''' </summary>
    Sub Shadow(ByVal pnl As String)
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
    ''' Shared by both delete buttons. sender is late-bound, so either button swaps to blue-on-white
    ''' styling while it has focus.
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
    ''' Escape on either button acts as No.
    ''' </summary>
    Private Sub btnDeleteNo_KeyDown(sender As Object, e As KeyEventArgs) Handles btnDeleteNo.KeyDown, btnDeleteYes.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnDeleteNo_Click(btnDeleteNo, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Only "customer" and "power" tasks close the panel. The "customer" case also re-enables the
    ''' grid and gives it focus; any other task value leaves the panel open.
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
        End If
    End Sub

    ''' <summary>
    ''' Only the "customer" task is acted on; other task values leave everything as it is.
    ''' </summary>
    Private Sub btnDeleteYes_Click(sender As Object, e As EventArgs) Handles btnDeleteYes.Click
        'delete and focus on the same index
        Dim cmd As New OleDbCommand
        Dim conn As New OleDbConnection
        Try
            If myDelTask = "customer" Then
                conn.ConnectionString = connectionString
                conn.Open()
                cmd.Connection = conn
                cmd.CommandText = "delete from customer where cid=?"
                ' The row to delete is identified by the cid cell of the current grid row.
                cmd.Parameters.AddWithValue("@cid", DGV("cid", DGV.CurrentRow.Index).Value)
                cmd.ExecuteNonQuery()
                conn.Close()
                ' The grid row is removed only after the database delete succeeds. A failure jumps
                ' to the Catch, which shows it, with the panel still open.
                DGV.Rows.RemoveAt(DGV.CurrentRow.Index)

                panelDelete.Visible = False
                panelShadow.Visible = False
                panelFooter.Enabled = True
                DGV.Enabled = True
                ' After the removal, the current row index points at the row that followed the
                ' deleted one. Removing the last row leaves no current row.
                If DGV.CurrentRow IsNot Nothing Then DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index).Cells("cname")
                DGV.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            DGV.Focus()
        Finally
            ' Runs after both success and failure, so the connection is closed even when the
            ' delete throws. Closing an already closed OleDbConnection does not raise an error.
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The form stays disabled and the wait forms stay shown until the loop ends. The Finally block
    ''' closes the wait forms, and the form is re-enabled after the grid reloads.
    ''' </summary>
    Private Sub Import_FromJob()
        Me.Enabled = False
        ' Closing WaitShadow before showing it puts it in a fresh state before it aligns to
        ' pleasewaitform.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Importing Customer"
        If InStr(comptype, "OPTICAL") > 0 Then pleasewaitform.lblMsg2.Text = "With Power"
        Me.Refresh()
        pleasewaitform.Refresh()

        Dim conn As New OleDbConnection
        Try
        conn.ConnectionString = connectionString
        conn.Open()
        Dim cmd1 As New OleDbCommand
        cmd1.Connection = conn
        ' Picks the mdis rows with an empty ccode and a non-empty gene1, reduced to distinct
        ' gene1, gene2, gene3 triples.
        cmd1.CommandText = "select gene1,gene2,gene3 from mdis where ccode='' and gene1<>'' group by gene1,gene2,gene3"
        Dim oDA1 As OleDbDataAdapter = New OleDbDataAdapter(cmd1)
        Dim OdT1 As DataTable = New DataTable
        oDA1.Fill(OdT1)
        For Each OdTR1 As DataRow In OdT1.Rows
            cmd1 = New OleDbCommand
            cmd1.Connection = conn
            ' An existing customer matches on cname equal to gene1 and mobile equal to gene2;
            ' gene3 plays no part in the lookup.
            cmd1.CommandText = "select * from customer where cname=? and mobile=? "
            cmd1.Parameters.AddWithValue("@a", OdTR1("gene1"))
            cmd1.Parameters.AddWithValue("@b", OdTR1("gene2"))

            Dim oDA As OleDbDataAdapter = New OleDbDataAdapter(cmd1)
            Dim OdT As DataTable = New DataTable
            oDA.Fill(OdT)

            ' Each new customer is committed before the next triple is looked up. For example, two
            ' triples with the same name and mobile but different gene3: the first creates the
            ' customer and the second finds it and goes to Create_PowerFromImport.
            If OdT.Rows.Count = 0 Then
                CreateCustomer_FromImport(OdTR1("gene1"), OdTR1("gene2"), OdTR1("gene3"))
            Else
                ' Passes the first matching customer's code. CreateCustomer_FromImport passes a
                ' cid that it also stored as code, so both paths hand over the same kind of value.
                Create_PowerFromImport(OdT.Rows(0)("code"), OdTR1("gene1"), OdTR1("gene2"), OdTR1("gene3"))
            End If
        Next
        Catch ex As Exception
            ' Any exception ends the whole loop. Triples already handled stay imported.
            MsgBox(ex.ToString)
        Finally
        conn.Close()
        pleasewaitform.Close()
        WaitShadow.Close()
        End Try

        ' The grid reloads even after a failure, so it shows whatever was imported.
        Load_Customers()
        Me.Enabled = True
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' Opens its own connection, separate from the one Import_FromJob keeps open for its lookups.
    ''' </summary>
    Private Sub CreateCustomer_FromImport(ByVal gene1 As String, ByVal gene2 As String, ByVal gene3 As String)
        Dim conn As New OleDbConnection
        Try
            conn.ConnectionString = connectionString
            conn.Open()
            Dim cid As Double
            ' The new id is the highest existing cid plus one, or 101 for an empty table. For
            ' example, a top cid of 250 gives 251.
            cid = 101
            Dim command As String = "select top 1 cid from customer order by cid desc"
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(command, conn)
            Dim dss As DataSet = New DataSet
            da.Fill(dss, "cust")
            If dss.Tables("cust").Rows.Count > 0 Then
                cid = Val(dss.Tables("cust").Rows(0).Item("cid")) + 1
            End If
            Dim cmd As New OleDbCommand
            cmd = New OleDbCommand
            cmd.Connection = conn
            cmd.CommandText = "insert into customer(cid,status,code,cname,mobile,phone,email,fname,add1,add2,city ,state ,country ,lcode ,mrcode ,dob ,married ,anndate,edate ,dsc ,mf1 ,mf2 ,mf3 ,mf4 ,mf5 ,mf6 ,mf7 ,mf8 ,mf9 ,mf10,ceby,cedt,cmby,cmdt) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            cmd.Parameters.AddWithValue("@cid", cid)
            cmd.Parameters.AddWithValue("@status", "ACTIVE")
            ' code is set to the same number as cid.
            cmd.Parameters.AddWithValue("@code", cid)
            ' Concatenating String.Empty turns a Nothing argument into an empty string before it
            ' is stored.
            cmd.Parameters.AddWithValue("@cname", gene1 & String.Empty)
            cmd.Parameters.AddWithValue("@mobile", gene2 & String.Empty)
            cmd.Parameters.AddWithValue("@phone", "")
            cmd.Parameters.AddWithValue("@email", "")
            cmd.Parameters.AddWithValue("@fname", "")
            cmd.Parameters.AddWithValue("@add1", gene3 & String.Empty)
            cmd.Parameters.AddWithValue("@add2", "")
            cmd.Parameters.AddWithValue("@city", "")
            cmd.Parameters.AddWithValue("@state", "")
            cmd.Parameters.AddWithValue("@country", "")
            cmd.Parameters.AddWithValue("@lcode", "")
            cmd.Parameters.AddWithValue("@mrcode", "")
            cmd.Parameters.AddWithValue("@dob", System.DBNull.Value)
            cmd.Parameters.AddWithValue("@married", "No")
            cmd.Parameters.AddWithValue("@anndate", System.DBNull.Value)
            cmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(Now.Date))
            cmd.Parameters.AddWithValue("@dsc", String.Empty)
            cmd.Parameters.AddWithValue("@mf1", String.Empty)
            cmd.Parameters.AddWithValue("@mf2", String.Empty)
            cmd.Parameters.AddWithValue("@mf3", String.Empty)
            cmd.Parameters.AddWithValue("@mf4", String.Empty)
            cmd.Parameters.AddWithValue("@mf5", String.Empty)
            cmd.Parameters.AddWithValue("@mf6", String.Empty)
            cmd.Parameters.AddWithValue("@mf7", String.Empty)
            cmd.Parameters.AddWithValue("@mf8", String.Empty)
            cmd.Parameters.AddWithValue("@mf9", String.Empty)
            cmd.Parameters.AddWithValue("@mf10", String.Empty)
            ' Created-by and created-date are stored through EncryptDecrypt.EncryptData. The
            ' modified fields get the encrypted form of an empty string.
            cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
            cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Today.Date.ToString))
            cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
            cmd.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
            cmd.ExecuteNonQuery()
            conn.Close()
            ' For an "OPTICAL" comptype, a power record is also made for the new customer, after
            ' this insert has been committed.
            If InStr(comptype, "OPTICAL") > 0 Then
                Create_PowerFromImport(cid, gene1, gene2, gene3)
            End If
            ' anychangeindata is set only when the insert and the optional power step finish
            ' without an exception.
            anychangeindata = "yes"
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            conn.Close()
        End Try
    End Sub
End Class
