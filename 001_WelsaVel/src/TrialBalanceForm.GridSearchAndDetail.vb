' Drives the trial balance grids from the keyboard and keeps the side labels in step with the
' selected row. Each typed key extends an uppercase prefix held in lblSearch, and that prefix
' highlights and jumps to the matching "glname" rows. Shift+Enter expands or collapses a row. A
' selection change stores the row's group number in acgrOrdno before getundergroup reads it, then
' getdetail fills the amount labels, and the scroll labels report how many rows lie above and
' below the view. getDiffInOpening totals the ledger openings into OpeningDiff.
Partial Public Class TrialBalanceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' lblSearch.Text keeps the search prefix between key presses. JetLoad_KeyPress runs for every
    ''' key, before any of the checks below.
    ''' </summary>
    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress

        Dim ky As Integer = Asc(e.KeyChar)
        Dim txtLen As Short
        Dim srchLen As Object
        Dim i As Integer

        Dim cnt As Object = 0
        Call JetLoad_KeyPress(Asc(e.KeyChar), sender, Me)

        ' Character 16 is Ctrl+P, which prints. Ctrl+P, Enter and Esc end the handler without
        ' changing the search text.
        If ky = 16 Then
            Call pbPrint_Click(pbPrint, New System.EventArgs)
            GoTo l1
        End If

        If ky = 13 Then '- - - - Enter Key
            GoTo l1
        End If

        If ky = 27 Then '- - - - Esc  Key
            GoTo l1
        End If

        ' Backspace drops the last character. Other keys outside the listed codes are appended, so
        ' with "AB" shown, typing "c" gives "ABC".
        If ky = 8 Then   'backspace

            txtLen = Len(lblSearch.Text)
            If txtLen > 0 Then
                lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, txtLen - 1)
            End If
        ElseIf Not (ky = 27 Or ky = 13 Or ky = 37 Or ky = 39 Or ky = 18 Or ky = 92 Or ky = 91 Or ky = 35 Or ky = 36) Then
            lblSearch.Text = UCase(lblSearch.Text & Chr(ky))
        End If
        '- - - Disply colors selection
        For f As Integer = 0 To sender.Rows.Count - 1
            ' Every row whose name does not start with the current search text goes back to the
            ' normal colour.
            srchLen = Len(Trim(lblSearch.Text))


            ' srchLen is worked out again on every pass. A row keeps its highlight only while the
            ' prefix is non-empty and the row's name begins with it.
            If Not (Microsoft.VisualBasic.Left(sender.Item("glname", f).Value, srchLen) = Trim(lblSearch.Text) And srchLen > 0) Then
                '- - - set selected row forecolor
                sender.Rows(f).DefaultCellStyle.ForeColor = myColor.colorMybaseTextFore

            End If
        Next f

        ' These codes recolour the rows but do not search.
        If ky = 27 Or ky = 13 Or ky = 37 Or ky = 39 Or ky = 18 Or ky = 92 Or ky = 91 Or ky = 35 Or ky = 36 Then
            GoTo l1
        End If
        srchLen = Len(Trim(lblSearch.Text))

        ' The first matching row becomes selected and current, and it is scrolled so up to five
        ' rows show above it. A match at row 12 puts row 7 at the top, and a match at row 3 puts
        ' row 0 there. An empty prefix matches row 0 here, because Left of any text to length 0
        ' equals "".
        For i = 0 To sender.Rows.Count - 1

            If (Microsoft.VisualBasic.Left(sender.Item("glname", i).Value, srchLen) = Trim(lblSearch.Text) And cnt = 0) Then
                sender.Rows(i).Selected = True
                sender.CurrentCell = sender.Rows(i).Cells("glname")
                sender.FirstDisplayedScrollingRowIndex = IIf(i > 5, i - 5, 0)
                '- - - set selected row forecolor
                sender.Rows(i).DefaultCellStyle.ForeColor = myColor.ColorMybaseSelectedForeDGV


                cnt = 1
                '- - - Find all data
            End If
            ' Every match is highlighted, not just the first, but only when the prefix is
            ' non-empty.
            If (Microsoft.VisualBasic.Left(sender.Item("glname", i).Value, srchLen) = Trim(lblSearch.Text) And srchLen > 0) Then

                sender.Rows(i).DefaultCellStyle.ForeColor = myColor.ColorMybaseSelectedForeDGV
            End If

        Next i

        '- - - - Message if not found.

        If cnt <> 1 And srchLen > 0 Then
            ' The character that broke the match is removed, so the prefix returns to the last
            ' text that matched.
            MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
            txtLen = Len(lblSearch.Text)
            If txtLen > 0 Then
                lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, txtLen - 1)
            End If
        End If

' This is the shared exit for Ctrl+P, Enter, Esc and the non-search keys.
l1:
    End Sub

    Private Sub DGV_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        ' Modifiers must be exactly Shift, so Ctrl+Shift+Enter does not qualify. The key is marked
        ' handled even when the row cannot expand.
        If e.KeyCode = Keys.Enter And e.Modifiers = Keys.Shift Then

            If DGV("canExpanded", DGV.CurrentRow.Index).Value = "YES" Then
                If DGV("expanded", DGV.CurrentRow.Index).Value = "NO" Then
                    ' A row marked "NO" gets its rows inserted beneath it. Any other value of
                    ' expanded removes the inserted rows.
                    InsertRow(DGV, DGV.Rows(DGV.CurrentRow.Index))
                Else
                    InsertedRow_Remove()
                End If
            End If
            e.Handled = True
            Exit Sub
        End If
    End Sub


    Private Sub DGV_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyUp
        If ordnoArrayTB(arrnoTB) = "trailbalance" Then
        End If
    End Sub

    Private Sub DGV_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.SelectionChanged
        Try
            ' acgrOrdno must be set first, because getundergroup filters on it.
            acgrOrdno = DGV("grordno", DGV.CurrentRow.Index).Value
            Call getundergroup()
            Call getdetail()

            ' For example, with 100 rows, row 20 at the top and 15 rows visible, the labels show "
            ' More 20 " above and " More 65 " below. Any exception, such as having no current row,
            ' leaves the rest of the updates undone.
            If DGV.FirstDisplayedScrollingRowIndex > 0 Then
                lblTop.Text = " More " & DGV.FirstDisplayedScrollingRowIndex & " "
            Else
                lblTop.Text = ""
            End If
            If DGV.Rows.Count - (DGV.FirstDisplayedScrollingRowIndex + DGV.DisplayedRowCount(True)) > 0 Then
                lblBott.Text = " More " & DGV.Rows.Count - (DGV.FirstDisplayedScrollingRowIndex + DGV.DisplayedRowCount(True)) & " "

            Else
                lblBott.Text = ""
            End If
            Me.Refresh()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' This uses the same indicator arithmetic for the second grid, without looking up the parent
    ''' group or the amounts.
    ''' </summary>
    Private Sub DGV_Trial_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV_Trial.SelectionChanged
        Try

            If DGV_Trial.FirstDisplayedScrollingRowIndex > 0 Then
                lblTop.Text = " More " & DGV_Trial.FirstDisplayedScrollingRowIndex & " "
            Else
                lblTop.Text = ""
            End If
            If DGV_Trial.Rows.Count - (DGV_Trial.FirstDisplayedScrollingRowIndex + DGV_Trial.DisplayedRowCount(True)) > 0 Then
                lblBott.Text = " More " & DGV_Trial.Rows.Count - (DGV_Trial.FirstDisplayedScrollingRowIndex + DGV_Trial.DisplayedRowCount(True)) & " "

            Else
                lblBott.Text = ""
            End If
            Me.Refresh()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The label shows the parnam of the acgroup row whose ordno equals the trimmed acgrOrdno. It
    ''' is blank when no row matches or the value is null.
    ''' </summary>
    Private Sub getundergroup()
        Dim con As New OleDb.OleDbConnection
        Try

            Dim sql As String = String.Empty
            con.ConnectionString = connectionString
            con.Open()
            Dim da As OleDb.OleDbDataAdapter, ds As DataSet
            Dim rw As DataRow
            ds = New DataSet

            ' Both queries compare ordno exactly. The "server" branch uses a CASE expression, and
            ' the other branch uses StrComp in binary mode. OleDb binds "?" by position, so the
            ' parameter name is never used.
            If DataFrom = "server" Then
                sql = "select * from acgroup where (case when ordno=? then 0 else 1 end)=0  "
            Else
                sql = "select * from acgroup where strcomp(ordno,?,0)=0"
            End If


            da = New OleDb.OleDbDataAdapter(sql, con)
            da.SelectCommand.Parameters.AddWithValue("?", Trim(acgrOrdno))
            da.Fill(ds, "acgroup")
            con.Close()
            If ds.Tables("acgroup").Rows.Count > 0 Then

                rw = ds.Tables("acgroup").Rows(0)


                If IsDBNull(rw("parnam")) Then

                    lblUnderGroup.Text = ""
                Else

                    lblUnderGroup.Text = Trim(rw("parnam"))
                End If

            Else
                lblUnderGroup.Text = ""

            End If
        Catch ex As Exception
        Finally
            ' The Finally closes the connection even when the query fails, and any error is
            ' swallowed.
            con.Close()
        End Try
    End Sub
    Private Sub getdetail()
        ' With Resume Next, a missing row leaves rw as Nothing. The label assignments then fail
        ' one by one, and the labels keep the previous row's text.
        On Error Resume Next
        Dim sql As String = String.Empty
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As DataSet
        Dim rw As DataRow

        Dim con As New OleDb.OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        ' Group rows come from acgroup by ordno, and their opening column is "opning". Ledger rows
        ' come from ledgername, where the grid's ordno value is matched against id. Appending ""
        ' turns a null cell into an empty string.
        If DGV("typ", DGV.CurrentRow.Index).Value = "groups" Then
            sql = "select * from acgroup where ordno=?  order by parnam "
            da = New OleDb.OleDbDataAdapter(sql, con)
            da.SelectCommand.Parameters.AddWithValue("?", DGV("ordno", DGV.CurrentRow.Index).Value & "")
            ds = New DataSet
            da.Fill(ds, "acgroup")
            rw = ds.Tables("acgroup").Rows(0)

            ' Val gives 0 for non-numeric text, and "0.00" fixes two decimals, so 1234.5 shows as
            ' "1234.50".
            Label15.Text = Format(Val(rw("opning")), "0.00") & " " & Trim(rw("optype"))
            Label16.Text = Format(Val(rw("debit")), "0.00") & "   "
            Label17.Text = Format(Val(rw("credit")), "0.00") & "   "
            Label19.Text = Format(Val(rw("balance")), "0.00") & " " & Trim(rw("baltype"))

        Else
            sql = "select * from ledgername where id = ?  order by lname "
            da = New OleDb.OleDbDataAdapter(sql, con)
            da.SelectCommand.Parameters.AddWithValue("?", DGV("ordno", DGV.CurrentRow.Index).Value & "")
            ds = New DataSet
            da.Fill(ds, "ledger")
            rw = ds.Tables("ledger").Rows(0)

            Label15.Text = Format(Val(rw("opening")), "0.00") & " " & Trim(rw("optype"))
            Label16.Text = Format(Val(rw("debit")), "0.00") & "   "
            Label17.Text = Format(Val(rw("credit")), "0.00") & "   "
            Label19.Text = Format(Val(rw("balance")), "0.00") & " " & Trim(rw("baltype"))

        End If

        con.Close()
    End Sub

    Private Sub getDiffInOpening()
        Dim sql As String = String.Empty
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As DataSet
        Dim rw As DataRow

        Dim con As New OleDb.OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        sql = "select * from ledgername order by id"
        da = New OleDb.OleDbDataAdapter(sql, con)
        ds = New DataSet
        da.Fill(ds, "ledger")

        con.Close()
        Dim drOPening As Object = 0
        Dim crOPening As Double = 0
        ' Only optype values of exactly "Dr" or "Cr" count, and any other type is left out.
        ' Openings of Dr 500 and Cr 300 give an OpeningDiff of 200.
        For Each rw In ds.Tables("ledger").Rows
            If rw("optype") = "Dr" Then
                drOPening = drOPening + rw("opening")
            ElseIf rw("optype") = "Cr" Then
                crOPening = crOPening + rw("opening")
            End If
        Next
        OpeningDiff = Val(drOPening - crOPening)

    End Sub

End Class
