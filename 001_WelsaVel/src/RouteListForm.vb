' A route picker and editor. Load runs Align, which picks the colours and sizes the form, and then
' Load_Rout, which fills the grid from supportall rows with sgcode ROUTE. Typing filters the grid
' through DataViews over myDt. In multiselect mode, keys tick routes and Enter passes them to
' selectRout and ReturnRout. The other modes write the chosen code and name straight into one
' caller form. F2, F3 and Delete run addRout, updateRout and DeleteRout through panelCreateRout,
' sharing meAs and myRoutCode, and every change ends in a fresh Load_Rout.
' MyLedgerFilterClass.RoutCodeList carries the last transaction pick back in, so its routes start
' ticked.
Imports System.Data.OleDb

Public Class RouteListForm
    ''' <summary>
    ''' Read by Align, Load_Rout and both key handlers: "multiselect" docks the form at the right
    ''' and adds the tick column, while "led_add_edit", "WavesMergeForm_from" and
    ''' "WavesMergeForm_to" return a single route to that form.
    ''' </summary>
    Public meLoadAs As String
    Public meLoadFor As String = String.Empty
    Public meCallTo As Form
    Public meFocusTo
    ''' <summary>
    ''' The caller's name, matched in ReturnRout to choose which form gets the picked list and where
    ''' focus goes.
    ''' </summary>
    Public meLoadFrom As String
    Dim MyledgerName As String
    Dim MyLedgerId As String
    Dim MyLedgerOrdno As String
    ''' <summary>
    ''' Copies of the shared Color* values taken in Align, so later menu colour changes do not
    ''' restyle this open form.
    ''' </summary>
    Dim colorMybaseBack As Color
    Dim colorMybaseFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color
    Dim myReal As String
    ''' <summary>
    ''' Holds "add" or "edit", set by F2/F3 and read when Enter is pressed in txtRout.
    ''' </summary>
    Dim meAs As String
    ''' <summary>
    ''' Code of the route being renamed or deleted.
    ''' </summary>
    Dim myRoutCode As String
    ''' <summary>
    ''' The grid's backing table, replaced on every Load_Rout.
    ''' </summary>
    Dim myDt As New DataTable
    Private Sub RouteListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Align runs first so the grid width is set before Load_Rout sizes columns from it.
        Call Align()
        Call Load_Rout()
    End Sub

    ''' <summary>
    ''' Making the form an MDI child of MainMdi matters to Align, which counts the MDI children to
    ''' pick this form's colour set.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    Sub Align()
        Try
            ' The number of open MDI children picks the colour set: 0 gives Window1 and 6 gives
            ' Window7. At 7 or more nothing is loaded, and the Color* values copied below stay as
            ' they were.
            Dim formCount As Integer = Application.OpenForms.Cast(Of Form).Count(Function(openForm) openForm.IsMdiChild)
            If formCount = 0 Then
                Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window1)
            ElseIf formCount = 1 Then
                Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window2)
            ElseIf formCount = 2 Then
                Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window3)
            ElseIf formCount = 3 Then
                Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window4)
            ElseIf formCount = 4 Then
                Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window5)
            ElseIf formCount = 5 Then
                Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window6)
            ElseIf formCount = 6 Then
                Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window7)
            End If
            colorMybaseBack = ColorFormBack
            colorMybaseFore = ColorTextFore
            colorMybaseSelectedBack = ColorSelectedBack
            colorMybaseSelectedFore = ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
            Me.Width = 350 : Me.Height = 380
            ' The multiselect list docks near the right edge, so with mainwidth 1366 its left is
            ' 1366 - 350 - 65 = 951. Every other mode centres it on the main area.
            If meLoadAs = "multiselect" Then
                Me.Left = mainwidth - Me.Width - 15 - 50
                Me.Top = 40
            Else
                Me.Left = (mainwidth - Me.Width) / 2
                Me.Top = (mainheight - Me.Height) / 2
            End If
            Me.BackColor = colorMybaseBack
            lblTitle.Left = -2 : lblTitle.Width = Me.Width + 20 : lblTitle.Top = -1
            panelMain.Left = 0 : panelMain.Top = lblTitle.Height - 1
            panelMain.Width = Me.Width : panelMain.Height = Me.Height - panelMain.Top
            DGV.Left = 5 : DGV.Top = 5
            ' On the 350 by 380 form with a 36-pixel title, panelMain starts at 35 and is 345
            ' tall, which leaves the grid 280 pixels.
            DGV.Width = Me.Width - 10 : DGV.Height = Int((panelMain.Height - 40) / 28) * 28
            ' The create and rename panel is centred on the form and stays hidden until F2 or F3.
            panelCreateRout.Left = (Me.Width - panelCreateRout.Width) / 2
            panelCreateRout.Top = (Me.Height - panelCreateRout.Height) / 2
            panelCreateRout.Visible = False
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Sub Load_Rout()
        Try
            Dim cn As New OleDb.OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            ' Routes share supportall with other kinds of data and are told apart by sgcode,
            ' listed in parnam order, which addRout and updateRout keep equal to the name.
            Dim qbrand As String = "select * from supportall where sgcode='ROUTE' order by parnam"
            Dim da As New OleDb.OleDbDataAdapter(qbrand, cn)
            ' Every load binds the grid to a new table. Ticks made since the last load are dropped
            ' and reset from MyLedgerFilterClass.RoutCodeList.
            myDt = New DataTable
            ' The check column is added before Fill so it comes first, and its default of False
            ' gives every filled row an unticked box.
            myDt.Columns.Add("check", GetType(Boolean))
            myDt.Columns("check").DefaultValue = False
            da.Fill(myDt)
            cn.Close()
            If myDt.Rows.Count > 0 Then
                ' Styling and the first-row cursor are applied only when there is a row to show.
                FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Calibri", colorMybaseFore, colorMybaseSelectedBack,
                                       colorMybaseSelectedFore, 4)
                DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
                If MyLedgerFilterClass.RoutCodeList.Length > 0 Then
                    ' RoutCodeList has the form built in selectRout ('5','12') and fits the IN
                    ' clause as it is. Matching rows start ticked, so a reopened picker shows the
                    ' filter in force.
                    For Each row As DataRow In myDt.Select("code in(" + MyLedgerFilterClass.RoutCodeList + ")")
                        row("check") = True
                    Next
                End If
                DGV.DataSource = myDt
                ' All columns are hidden and then only sname, plus check in multiselect, is shown,
                ' while code stays readable for the key handlers.
                For k As Integer = 0 To DGV.ColumnCount - 1
                    DGV.Columns(k).Visible = False
                Next
                DGV.RowTemplate.Height = 28
                If Me.meLoadAs = "multiselect" Then
                    ' In multiselect the bound check column sits first at 50 pixels and sname
                    ' takes the rest of the width. Otherwise sname fills the grid alone.
                    Dim chk As New DataGridViewCheckBoxColumn
                    chk.Name = "check"
                    DGV.Columns("check").Visible = True : DGV.Columns("check").DisplayIndex = 0
                    DGV.Columns("check").Width = 50 : DGV.Columns("sname").DisplayIndex = 1
                    DGV.Columns("sname").Width = DGV.Width - 50
                Else
                    DGV.Columns("sname").DisplayIndex = 0 : DGV.Columns("sname").Width = DGV.Width
                End If
                DGV.Columns("sname").Visible = True
                DGV.Columns("sname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' Focus starts on the first row. This block runs only when at least one route
                ' exists; otherwise the grid is emptied.
                DGV.CurrentCell = DGV.Rows(0).Cells("sname")
                DGV.Focus()
            Else
                ' With no routes the grid is unbound, so DGV.CurrentRow is Nothing, and the Enter,
                ' F3 and Delete branches of DGV_KeyDown do nothing.
                DGV.DataSource = Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Enter returns the choice according to meLoadAs, and Escape returns without one. F2, F3 and
    ''' Delete add, rename and remove routes.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        ' Enter needs a current row, so an empty or unbound grid ignores it.
        If e.KeyCode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing Then
            If Me.meLoadAs = "multiselect" Then
                selectRout()
            ElseIf Me.meLoadAs = "led_add_edit" Then
                ' The single-pick modes copy the code into the caller's field and the name into
                ' its text box, move focus to the caller's next box, re-enable it, and close this
                ' list and its shadow.
                addledgerform.myRout = DGV.Item("code", DGV.CurrentRow.Index).Value
                addledgerform.txtRout.Text = DGV.Item("sname", DGV.CurrentRow.Index).Value
                addledgerform.txtPhOff1.Focus()
                addledgerform.Enabled = True
                Me.Close()
                ShadowForm2.Close()
            ElseIf meLoadAs = "WavesMergeForm_from" Then
                WavesMergeForm.Enabled = True
                ' Merge from and merge to differ only in which code and text fields they fill, and
                ' in where focus lands next: the To box, or the Merge button.
                WavesMergeForm.meMergeFrom = DGV.Item("code", DGV.CurrentRow.Index).Value
                WavesMergeForm.txtFrom.Text = DGV.Item("sname", DGV.CurrentRow.Index).Value
                WavesMergeForm.txtTo.Focus()
                Me.Close()
                ShadowForm2.Close()
            ElseIf meLoadAs = "WavesMergeForm_to" Then
                WavesMergeForm.Enabled = True
                WavesMergeForm.meMergeTo = DGV.Item("code", DGV.CurrentRow.Index).Value
                WavesMergeForm.txtTo.Text = DGV.Item("sname", DGV.CurrentRow.Index).Value
                WavesMergeForm.btnMerge.Focus()
                Me.Close()
                ShadowForm2.Close()
            End If
        End If
        If e.KeyCode = Keys.Escape Then
            ' Escape returns with no choice: the caller's route list is emptied and its route box
            ' shows All again.
            If meLoadAs = "multiselect" Then
                ReturnRout(String.Empty, String.Empty)
            ElseIf meLoadAs = "led_add_edit" Then
                addledgerform.txtRout.Focus()
                addledgerform.Enabled = True
                Me.Close()
                ShadowForm2.Close()
            ElseIf meLoadAs = "WavesMergeForm_from" Then
                WavesMergeForm.Enabled = True
                WavesMergeForm.txtFrom.Text = ""
                WavesMergeForm.meMergeFrom = ""
                WavesMergeForm.txtFrom.Focus()
                Me.Close()
                ShadowForm2.Close()
            ElseIf meLoadAs = "WavesMergeForm_to" Then
                WavesMergeForm.Enabled = True
                WavesMergeForm.txtTo.Text = ""
                WavesMergeForm.meMergeTo = ""
                WavesMergeForm.txtTo.Focus()
                Me.Close()
                ShadowForm2.Close()
            End If
        End If
        ' F2 opens the empty create panel, and meAs tells txtRout_KeyDown to insert.
        If e.KeyCode = Keys.F2 Then
            meAs = "add"
            DGV.Enabled = False
            panelCreateRout.Visible = True
            txtRout.Focus()
        End If
        ' F3 keeps the current row's code in myRoutCode and loads its name into txtRout, so
        ' updateRout renames exactly that route.
        If e.KeyCode = Keys.F3 AndAlso DGV.CurrentRow IsNot Nothing Then
            meAs = "edit"
            DGV.Enabled = False
            panelCreateRout.Visible = True
            myRoutCode = DGV.Item("code", DGV.CurrentRow.Index).Value
            txtRout.Text = DGV.Item("sname", DGV.CurrentRow.Index).Value
            txtRout.Focus()
        End If
        If e.KeyCode = Keys.Delete AndAlso DGV.CurrentRow IsNot Nothing Then
            ' Delete also uses myRoutCode, which DeleteRout reads after the Yes answer.
            myRoutCode = DGV.Item("code", DGV.CurrentRow.Index).Value
            ' A route still set on a ledger is not deleted.
            If CheckOldRecord("ledgername", "rout", myRoutCode, 1) = False Then
                reply = MsgBox("Delete Route", MsgBoxStyle.YesNo)
                If reply = vbYes Then
                    Call DeleteRout()
                End If
                ' The grid is enabled and focused again whether the answer was Yes or No. After
                ' Yes it has already been reloaded by DeleteRout.
                DGV.Enabled = True : DGV.Focus()
            Else
                Call MsgBox("Some Ledgers available under this route!" + vbCrLf + "Can't delete this")
            End If
        End If
        ' Handled stays False, so the grid still runs its own handling of the key after this
        ' handler.
        e.Handled = False
    End Sub
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim myKey As Integer
        myKey = Asc(e.KeyChar)
        ' The listed codes never reach the search text. +, -, * and / are kept out only in
        ' multiselect mode, and space there too while the search text is empty.
        If Not (myKey = 43 And Me.meLoadAs = "multiselect") And Not (myKey = 45 And Me.meLoadAs = "multiselect") And Not (myKey = 42 And Me.meLoadAs = "multiselect") And Not (myKey = 47 And Me.meLoadAs = "multiselect") And Not (myKey = 32 And Me.meLoadAs = "multiselect" And Me.lblSearch.Text.Trim.Length = 0) Then
            ' Enter and Escape never change the search text.
            If myKey <> 13 And myKey <> 27 Then
                Dim X As Short
                ' Backspace removes the last search character, and the search below is run again
                ' on the shorter text.
                If myKey = 8 Then
                    X = Len(lblSearch.Text)
                    If X > 0 Then
                        lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, X - 1)
                    End If
                Else
                    If (myKey <> 27 And myKey <> 13 And myKey <> 37 And myKey <> 39 And myKey <> 18 And myKey <> 92 And myKey <> 91 And myKey <> 35 And myKey <> 36) Then
                        ' Typed characters are stored in upper case.
                        lblSearch.Text = UCase((lblSearch.Text + Chr(myKey)))
                    End If
                End If
                If (myKey <> 27 And myKey <> 13 And myKey <> 37 And myKey <> 39 And myKey <> 18 And myKey <> 92 And myKey <> 91 And myKey <> 35 And myKey <> 36) Then
                    Dim myStr As String = String.Empty
                    ' With spaces, each word adds a condition: the first may appear anywhere in
                    ' sname, and each later one must follow a space. For example, "NEW RO" gives
                    ' sname like '%NEW%' and sname like '% RO%'.
                    If InStr(lblSearch.Text, Chr(32)) > 0 Then
                        Try
                            ' The loop runs past the last word. Indexing beyond the split array
                            ' throws, and the empty Catch ends the loop with the conditions built
                            ' so far.
                            For i = 0 To Len(lblSearch.Text)
                                ' Single quotes are doubled so the typed text stays inside the
                                ' quoted filter literal.
                                Dim SW As String = Replace(Split(lblSearch.Text, Chr(32))(i), "'", "''")
                                If i = 0 Then
                                    myStr = (myStr & " and (sname like '%" & SW & "%') ")
                                Else
                                    myStr = (myStr & " and (sname like '% " & SW & "%') ")
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    Else
                        myStr = (" AND (sname like '%" & Replace(UCase(lblSearch.Text), "'", "''") & "%') ")
                    End If
                    ' The view filters and sorts the rows of myDt itself, so a tick set in the
                    ' filtered grid lands on the same myDt row that selectRout and later searches
                    ' see.
                    Dim dv As New DataView(myDt, "sname<>'' " & myStr, "sname", DataViewRowState.CurrentRows)
                    If dv.Count > 0 Then
                        ' With no match, the grid keeps its previous view and the message shows
                        ' the text. The typed character stays in lblSearch.
                        DGV.DataSource = dv
                    Else
                        MessageForm.meLoadFrom = Me
                        MessageForm.meFocusTo = DGV
                        MessageForm.msg1 = "Sorry !"
                        MessageForm.msg2 = Trim(lblSearch.Text)
                        MessageForm.msg3 = "Not found"
                        MessageForm.Show()
                        X = Len(lblSearch.Text)
                    End If
                End If
            End If
        End If
        ' Multiselect keys: + ticks and - unticks the current row, and space toggles it when the
        ' search is empty. Each then moves down one row, staying put on the last row.
        If Me.meLoadAs = "multiselect" Then
            If myKey = 43 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If myKey = 45 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If myKey = 32 And Me.lblSearch.Text.Trim.Length = 0 Then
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
            ' * ticks and / unticks every row the grid now shows, so with a search active only the
            ' matching routes change.
            If myKey = 42 Then
                For r = 0 To DGV.Rows.Count - 1
                    DGV.Rows(r).Cells("check").Value = True
                Next
                Exit Sub
            ElseIf myKey = 47 Then
                For r = 0 To DGV.Rows.Count - 1
                    DGV.Rows(r).Cells("check").Value = False
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' The first row whose sname starts with the trimmed search text becomes current. It is
    ''' scrolled to sit 7 rows below the top when possible, so a match at row 10 gives first
    ''' displayed row 3.
    ''' </summary>
    Sub DirectSerch()
        Dim id, searchLen As Short
        X = Len(Trim(lblSearch.Text))
        For I = 0 To DGV.Rows.Count - 1
            If Microsoft.VisualBasic.Left(DGV.Item("sname", I).Value, X) = Trim(lblSearch.Text) And id = 0 Then
                DGV.Rows.Item(I).Selected = True
                DGV.CurrentCell = DGV.Rows.Item(I).Cells("sname")
                DGV.FirstDisplayedScrollingRowIndex = IIf((I > 7), I - 7, 0)
                DGV.Rows.Item(I).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                id = 1
            End If
            ' Every row that starts with the search text gets the highlight colour, not only the
            ' first.
            If Microsoft.VisualBasic.Left(DGV.Item("sname", I).Value, X) = Trim(lblSearch.Text) And X > 0 Then
                DGV.Rows.Item(I).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
            End If
        Next
        ' With no match, a message is shown and the last search character is dropped, so the text
        ' goes back to what last matched.
        If id <> 1 And X > 0 Then
            MsgBox("Eh ! " + Trim(lblSearch.Text) + " Not found", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Not Found")
            searchLen = Len(lblSearch.Text)
            If searchLen > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, searchLen - 1)
        End If
    End Sub
    ''' <summary>
    ''' Enter saves according to meAs ("add" inserts, "edit" renames), then hides the panel, clears
    ''' the box and reloads the grid so the change shows. Escape closes the panel without saving.
    ''' </summary>
    Private Sub txtRout_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRout.KeyDown
        If e.KeyCode = Keys.Enter Then
            If meAs = "add" Then
                Call addRout()
            ElseIf meAs = "edit" Then
                Call updateRout()
            End If
            panelCreateRout.Visible = False
            txtRout.Text = ""
            Call Load_Rout()
            DGV.Enabled = True
            DGV.Focus()
        End If
        If e.KeyCode = Keys.Escape Then
            panelCreateRout.Visible = False
            txtRout.Text = ""
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The new code is the highest numeric code + 1, so codes up to 57 give 58. With no routes the
    ''' code is "2".
    ''' </summary>
    Sub addRout()
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim q As String = String.Empty
        ' The top code is found numerically: a server database casts code to int and the local one
        ' uses val(), so "10" sorts above "9".
        If DataFrom = "server" Then
            q = "select top 1 code from supportall where sgcode='ROUTE' order by cast(code as int) desc"
        Else
            q = "select top 1 code from supportall where sgcode='ROUTE' order by val(code) desc"
        End If
        Dim da As New OleDb.OleDbDataAdapter(q, cn)
        Dim ds As New DataSet
        da.Fill(ds, "rout")
        If ds.Tables("rout").Rows.Count > 0 Then
            ' Val of the top code plus 1 gives a number, which is stored back as a string in
            ' myRoutCode.
            myRoutCode = Val((ds.Tables("rout").Rows(0).Item("code").ToString)) + 1
        Else
            myRoutCode = "2"
        End If
        Try
            ' A non-zero route in slipno row srno=1 is used once. Above 200 it gives the next code,
            ' so 250 gives 251, and in every case it is reset to "0". Errors here are ignored and
            ' the max+1 code stays.
            q = "select rout from slipno where srno=1 and rout<>'0' "
            da = New OleDb.OleDbDataAdapter(q, cn)
            ds = New DataSet
            da.Fill(ds, "slipno")
            If ds.Tables("slipno").Rows.Count > 0 Then
                If Val(ds.Tables("slipno").Rows(0).Item("rout") & String.Empty) > 200 Then
                    myRoutCode = Val(ds.Tables("slipno").Rows(0).Item("rout") & String.Empty) + 1
                    Dim cmd1 As New OleDbCommand
                    cmd1.Connection = cn
                    cmd1.CommandText = "update slipno set rout=? where srno=1 "
                    cmd1.Parameters.AddWithValue("@a", "0")
                    cmd1.ExecuteNonQuery()
                Else
                    Dim cmd1 As New OleDbCommand
                    cmd1.Connection = cn
                    cmd1.CommandText = "update slipno set rout=? where srno=1 "
                    cmd1.Parameters.AddWithValue("@a", "0")
                    cmd1.ExecuteNonQuery()
                End If
            End If
        Catch ex As Exception

        End Try
        ' The insert uses the code left by the steps above, whether max + 1, "2" or the slipno
        ' value + 1.
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        ' sname and parnam both get the typed name, and the list is ordered by parnam. syncs is
        ' set to "N" here and in updateRout.
        cmd.CommandText = "insert into supportall(code,sname,parnam,sgcode,syncs) values(?,?,?,?,?)"
        cmd.Parameters.AddWithValue("@code", myRoutCode)
        cmd.Parameters.AddWithValue("@sname", txtRout.Text)
        cmd.Parameters.AddWithValue("@parnam", txtRout.Text)
        cmd.Parameters.AddWithValue("@sgcode", "ROUTE")
        cmd.Parameters.AddWithValue("@syncs", "N")
        cmd.ExecuteNonQuery()
        cn.Close()
    End Sub
    ''' <summary>
    ''' Renames the route whose code F3 stored in myRoutCode.
    ''' </summary>
    Sub updateRout()
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        ' Only a route row (sgcode ROUTE) with that code is renamed. sname and parnam stay equal,
        ' and syncs goes back to "N".
        cmd.CommandText = "update supportall set sname=?,parnam=?,syncs=? where sgcode='ROUTE' and code=?"
        cmd.Parameters.AddWithValue("@sname", txtRout.Text)
        cmd.Parameters.AddWithValue("@parnam", txtRout.Text)
        cmd.Parameters.AddWithValue("@syncs", "N")
        cmd.Parameters.AddWithValue("@code", myRoutCode)
        cmd.ExecuteNonQuery()
        cn.Close()
    End Sub
    ''' <summary>
    ''' Gathers the ticked routes (or the current row when none is ticked) as a quoted list such as
    ''' '5','12', looks up the ledgers on those routes, and hands the choice back to the caller.
    ''' </summary>
    Private Sub selectRout()
        Dim myLedId As String = String.Empty
        Dim myRoutCodeList As String = String.Empty
        ' Rows come from the grid, so with a search active only ticked routes still shown are
        ' gathered. A cell with no value counts as unticked.
        For s As Integer = 0 To DGV.Rows.Count - 1
            If Not DGV.Item("check", s).Value Is Nothing Then
                If DGV.Item("check", s).Value = True Then
                    myRoutCodeList = myRoutCodeList & "'" & DGV.Item("code", s).Value & "',"
                End If
            End If
        Next
        If myRoutCodeList.Length > 0 Then
            ' The trailing comma is cut, so '5','12', becomes '5','12'.
            myRoutCodeList = Mid(myRoutCodeList, 1, Len(myRoutCodeList) - 1)
        Else
            ' With nothing ticked, the current row alone is the choice.
            myRoutCodeList = "'" & DGV.Item("code", DGV.CurrentRow.Index).Value & "'"
        End If
        Dim cn1 As New OleDb.OleDbConnection(connectionString)
        cn1.Open()
        ' The quoted list goes straight into the IN clause to find every ledger on the picked
        ' routes.
        Dim da As New OleDb.OleDbDataAdapter("select id from ledgername where rout in (" + myRoutCodeList + ") ", cn1)
        Dim ds As New DataSet
        da.Fill(ds, "id")
        cn1.Close()
        For Each ro As DataRow In ds.Tables("id").Rows
            myLedId = myLedId + "'" & ro.Item("id") & "',"
        Next
        ' With no ledger on the routes the id list is '' rather than empty. ReturnRout still
        ' counts it as a pick, because picked depends only on the route list.
        If myLedId.Length > 0 Then myLedId = Mid(myLedId, 1, Len(myLedId) - 1) Else myLedId = "''"
        ReturnRout(myRoutCodeList, myLedId)
    End Sub

    ''' <summary>
    ''' Hands the route choice back to the screen named by meLoadFrom and closes this list. The
    ''' transaction form gets the route codes; every other caller filters its parties by ledger id
    ''' (myLedId). With both lists empty (Escape) the caller's route box shows All again.
    ''' </summary>
    Private Sub ReturnRout(ByVal myRoutCodeList As String, ByVal myLedId As String)
        ' A pick is any non-empty route list, so Escape (both lists empty) is the only no-pick
        ' case.
        Dim picked As Boolean = myRoutCodeList.Length > 0
        If meLoadFrom = "transaction" Then
            ' The transaction form is the one caller that receives route codes rather than ledger
            ' ids.
            newTranForm(TFindex).myBillToRoutCodeList = myRoutCodeList
            ' With the bill-to box shown, focus just returns there. Otherwise a new ledger list
            ' opens at once, filtered by these routes.
            If newTranForm(TFindex).txtBillToCode.Visible Then
                newTranForm(TFindex).Enabled = True
                newTranForm(TFindex).txtBillToCode.Focus()
            Else
                newTranForm(TFindex).txtBillDate.Enabled = False
                ' The ledger list's group filter follows the transaction type: PURCHASE gives D31
                ' and SALE gives C6 when Setting.Realcust is "Y", otherwise All.
                If InStr(1, transactionType(TFindex), "PURCHASE") <> 0 Then
                    real = IIf(Setting.Realcust = "Y", "D31", "All")
                End If
                If InStr(1, transactionType(TFindex), "SALE") <> 0 Then
                    real = IIf(Setting.Realcust = "Y", "C6", "All")
                End If
                ShadowForm.Close()
                ShadowForm.Show()
                ' Each opened ledger list takes the next ledIndex slot in newLedgerForm.
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                ' Saving the codes here is what Load_Rout reads to pre-tick these routes the next
                ' time the picker opens.
                MyLedgerFilterClass.RoutCodeList = myRoutCodeList
                newLedgerForm(ledIndex).meLoadAs = "transaction"
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
            End If
        ElseIf meLoadFrom = "AllLedgerFormNew" Then
            ' The all-ledger list is refreshed with the new filter straight away.
            newAllLedgerForm(alIndex).Enabled = True
            newAllLedgerForm(alIndex).myRoutCodeList = myLedId
            newAllLedgerForm(alIndex).updateAlllist()
            newAllLedgerForm(alIndex).DGV.Enabled = True
            newAllLedgerForm(alIndex).DGV.Focus()
        ElseIf meLoadFrom = "modifyTransactionform" Then
            modTranForm(mTFind).Enabled = True
            modTranForm(mTFind).myRoutCodeList = myLedId
            ' Most report callers get the ledger id list, and their route box shows All (or ALL)
            ' only when nothing was picked. Their own text is left as it is after a pick.
            If Not picked Then modTranForm(mTFind).txtFiltRout.Text = "All"
            modTranForm(mTFind).txtFiltMr.Focus()
        ElseIf meLoadFrom = "modifyTransactionformReport" Then
            modTranForm(mTFind).Enabled = True
            modTranForm(mTFind).myRoutCodeListReport = myLedId
            If Not picked Then modTranForm(mTFind).txtRoutReport.Text = "All"
            modTranForm(mTFind).txtMrReport.Focus()
        ElseIf meLoadFrom = "Entrybookform" Then
            Entrybookform.Enabled = True
            Entrybookform.RoutList = myLedId
            If Not picked Then Entrybookform.txtFiltRout.Text = "All"
            Entrybookform.txtFiltRout.Focus()
        ElseIf meLoadFrom = "DailyDayMonthBillWiseReportForm" Then
            DailyDayMonthBillWiseReportForm.Enabled = True
            DailyDayMonthBillWiseReportForm.myRoutCodeList = myLedId
            If Not picked Then DailyDayMonthBillWiseReportForm.txtRoutReport.Text = "All"
            DailyDayMonthBillWiseReportForm.txtMrReport.Focus()
        ElseIf meLoadFrom = "DailyDiscountStatementForm" Then
            DailyDiscountStatementForm.Enabled = True
            DailyDiscountStatementForm.myRoutCodeList = myLedId
            If Not picked Then DailyDiscountStatementForm.txtRoutReport.Text = "All"
            DailyDiscountStatementForm.txtMrReport.Focus()
        ElseIf meLoadFrom = "DailyListReportForm" Then
            DailyListReportForm.Enabled = True
            DailyListReportForm.myRoutCodeList = myLedId
            If Not picked Then DailyListReportForm.txtRout.Text = "ALL"
            DailyListReportForm.txtRout.Focus()
        ElseIf meLoadFrom = "DailyPartyCashAnalysisForm" Then
            DailyPartyCashAnalysisForm.Enabled = True
            DailyPartyCashAnalysisForm.myRoutCodeList = myLedId
            If Not picked Then DailyPartyCashAnalysisForm.txtRout.Text = "ALL"
            DailyPartyCashAnalysisForm.txtOperator.Focus()
        ElseIf meLoadFrom = "DailyPartyReportForm" Then
            DailyPartyReportForm.Enabled = True
            DailyPartyReportForm.myRoutCodeList = myLedId
            If Not picked Then DailyPartyReportForm.txtRout.Text = "ALL"
            DailyPartyReportForm.txtOperator.Focus()
        ElseIf meLoadFrom = "DailyGroupReportForm" Then
            DailyGroupReportForm.Enabled = True
            DailyGroupReportForm.myRoutCodeList = myLedId
            If Not picked Then DailyGroupReportForm.txtRout.Text = "ALL"
            DailyGroupReportForm.txtStatus.Focus()
        ElseIf meLoadFrom = "DailyMrReportForm" Then
            DailyMrReportForm.Enabled = True
            DailyMrReportForm.myRoutCodeList = myLedId
            If Not picked Then DailyMrReportForm.txtRout.Text = "ALL"
            DailyMrReportForm.txtOperator.Focus()
        ElseIf meLoadFrom = "DailySupplierReportForm" Then
            DailySupplierReportForm.Enabled = True
            DailySupplierReportForm.myRoutCodeList = myLedId
            If Not picked Then DailySupplierReportForm.txtRout.Text = "ALL"
            DailySupplierReportForm.txtOperator.Focus()
        ElseIf meLoadFrom = "StockSalesAnalysisForm" Then
            StockSalesAnalysisForm.Enabled = True
            StockSalesAnalysisForm.myRoutCodeList = myLedId
            If Not picked Then StockSalesAnalysisForm.txtRout.Text = "ALL"
            StockSalesAnalysisForm.btnView.Focus()
        ElseIf meLoadFrom = "FacultyPayrolListForm" Then
            newFacultiSalaryListForm(fslIndex).Enabled = True
            newFacultiSalaryListForm(fslIndex).myRoutCodeList = myLedId
            If Not picked Then newFacultiSalaryListForm(fslIndex).txtFiltRout.Text = "All"
            newFacultiSalaryListForm(fslIndex).txtFiltMr.Focus()
        ElseIf meLoadFrom = "FacultyPayrolListFormReport" Then
            newFacultiSalaryListForm(fslIndex).Enabled = True
            newFacultiSalaryListForm(fslIndex).myRoutCodeListReport = myLedId
            If Not picked Then newFacultiSalaryListForm(fslIndex).txtRoutReport.Text = "All"
            newFacultiSalaryListForm(fslIndex).txtMrReport.Focus()
        ElseIf meLoadFrom = "LoanListForm" Then
            LoanListForm.Enabled = True
            LoanListForm.myRoutCodeList = myLedId
            If Not picked Then LoanListForm.txtFiltRout.Text = "All"
            LoanListForm.txtFiltMr.Focus()
        ElseIf meLoadFrom = "MetreReadingModifyForm" Then
            MetreReadingModifyForm.Enabled = True
            MetreReadingModifyForm.myRoutCodeList = myLedId
            If Not picked Then MetreReadingModifyForm.txtFiltRout.Text = "All"
            MetreReadingModifyForm.txtFiltMr.Focus()
        ElseIf meLoadFrom = "MetreReadingModifyFormReport" Then
            MetreReadingModifyForm.Enabled = True
            MetreReadingModifyForm.myRoutCodeListReport = myLedId
            If Not picked Then MetreReadingModifyForm.txtRoutReport.Text = "All"
            MetreReadingModifyForm.txtMrReport.Focus()
        ElseIf meLoadFrom = "SingleItemLedgerForm" Then
            newSingleItemLedgerForm(silIndex).Enabled = True
            newSingleItemLedgerForm(silIndex).myRoutCodeListReport = myLedId
            If Not picked Then newSingleItemLedgerForm(silIndex).txtFiltRout.Text = "All"
            newSingleItemLedgerForm(silIndex).txtFiltMr.Focus()
        ElseIf meLoadFrom = "OutStandingForm" Then
            newOutStandingForm(OutIndex).Enabled = True
            ' Outstanding and loan-due callers reload their data on a pick. On Escape they show
            ' their control panel again instead.
            If picked Then
                newOutStandingForm(OutIndex).myRoutCodeList = myLedId
                newOutStandingForm(OutIndex).Fill()
                newOutStandingForm(OutIndex).DGV.Focus()
            Else
                newOutStandingForm(OutIndex).Shadow("control")
                newOutStandingForm(OutIndex).txtDateFrom.Focus()
            End If
        ElseIf meLoadFrom = "LoanDueEmiSummaryForm" Then
            LoanDueEmiSummaryForm.Enabled = True
            If picked Then
                LoanDueEmiSummaryForm.myRoutCodeList = myLedId
                LoanDueEmiSummaryForm.LoadOutStanding()
                LoanDueEmiSummaryForm.DGV.Enabled = True
                LoanDueEmiSummaryForm.DGV.Focus()
            Else
                LoanDueEmiSummaryForm.panelShadow.Visible = True
                LoanDueEmiSummaryForm.panelControl.Visible = True
                LoanDueEmiSummaryForm.btnOk.Focus()
            End If
        End If
        ' The list and its shadow close in every case, whichever caller was matched.
        Me.Close()
        ShadowForm2.Close()
    End Sub
    Sub DeleteRout()
        ' anychangeindata is set to "Yes" before the delete runs.
        anychangeindata = "Yes"
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        ' Only the route row (sgcode ROUTE) with the code from the Delete key is removed, and the
        ' reload drops it from the grid.
        Dim myQ = "delete from Supportall where sgcode='ROUTE' and code=? "
        Dim cmd = New OleDb.OleDbCommand(myQ, cn)
        cmd.Parameters.AddWithValue("@code", myRoutCode)
        cmd.ExecuteNonQuery()
        cn.Close() : Call Load_Rout()
    End Sub

End Class
