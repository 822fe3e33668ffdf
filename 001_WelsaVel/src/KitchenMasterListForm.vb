' Lists the kitchen records from the shared dtSupportAll table (rows whose sgcode is 'KITCHEN',
' sorted by parnam) in a grid, and lets the user search, pick, add and rename them. Align must run
' before Load_Godwon, because the grid formatting reads the colors that Align copies into the
' form's fields. The caller sets meLoadAs, and that one string decides the form's position, which
' columns show and which keys act. F2 and F3 open a small panel, and pressing Enter there writes
' to the supportall table through OleDb, refreshes dtSupportAll and rebuilds the grid. In "multi"
' mode, check boxes collect several rows, and Enter sends a quoted code list and a count back to
' StockSalesAnalysisForm.
Imports System.Data.OleDb
Imports System.Windows.Forms.Application
Public Class KitchenMasterListForm

    ''' <summary>
    ''' Mode string compared against "transactionFrom", "transactionTo", "mainform", "multi" and
    ''' "transaction". Any other value gets the default top-right position and the single wide name
    ''' column.
    ''' </summary>
    Public meLoadAs As String
    ''' <summary>
    ''' Only its Name is read, in Multi_Select and Multi_Exit. It must be set before Enter or Escape
    ''' is pressed in multi mode, because it is dereferenced directly.
    ''' </summary>
    Public meCallTo As Form
    Public meFocusTo
    Dim MyledgerName As String
    Dim MyLedgerId As String
    Dim MyLedgerOrdno As String

    ''' <summary>
    ''' Copies of the global theme colors taken in Align. Load_Godwon and the search highlighting
    ''' read these copies, not the globals.
    ''' </summary>
    Dim colorMybaseBack As Color
    Dim colorMybaseFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color
    Dim myReal As String
    ''' <summary>
    ''' "add" or "edit", set by F2 or F3. It picks which write txtStore's Enter performs.
    ''' </summary>
    Dim meAs As String
    ''' <summary>
    ''' Code of the row taken by F3. updateStore and DeleteStore match on it, and it keeps its value
    ''' until the next F3.
    ''' </summary>
    Dim myStoreCode As String
    Dim cnt As Integer = 0
    ''' <summary>
    ''' Quoted, comma-separated scode values built by Multi_Select.
    ''' </summary>
    Dim myStoreCodeList As String

    ''' <summary>
    ''' Align comes first because it fills the color fields that Load_Godwon passes to the grid
    ''' formatter.
    ''' </summary>
    Private Sub KitchenMasterListForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Align()
        Load_Godwon()
    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub Align()
        Try

            ' Picks a palette from the number of MDI child forms in Application.OpenForms, from 0
            ' to Window1 up to 6 to Window7. For example, two children give Window3. With seven or
            ' more, no palette call is made and the globals keep whatever values they last held.
            Dim formCount As Integer = (From openForm As Form In Application.OpenForms Where openForm.IsMdiChild = True).Count
            If formCount = 0 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window1)
            ElseIf formCount = 1 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window2)
            ElseIf formCount = 2 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window3)
            ElseIf formCount = 3 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window4)
            ElseIf formCount = 4 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window5)
            ElseIf formCount = 5 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window6)
            ElseIf formCount = 6 Then
                Call Load_Color_From_ColorMenu(ColorMenu.Window7)
            End If
            ' Takes the values the palette call left in the global color variables.
            colorMybaseBack = ColorFormBack
            colorMybaseFore = ColorTextFore
            colorMybaseSelectedBack = ColorSelectedBack
            colorMybaseSelectedFore = ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

            Me.Width = 380
            Me.Height = 400

            ' The transaction modes drop the form 20 pixels below the matching store box of
            ' newTranForm(TFindex), offset by panelStore's position because the box sits inside
            ' that panel.
            If meLoadAs = "transactionFrom" Then
                Me.Left = newTranForm(TFindex).txtStoreFrom.Left + newTranForm(TFindex).panelStore.Left
                Me.Top = newTranForm(TFindex).txtStoreFrom.Top + newTranForm(TFindex).panelStore.Top + 20
            ElseIf meLoadAs = "transactionTo" Then
                Me.Left = newTranForm(TFindex).txtStoreTo.Left + newTranForm(TFindex).panelStore.Left
                Me.Top = newTranForm(TFindex).txtStoreTo.Top + newTranForm(TFindex).panelStore.Top + 20
            ElseIf meLoadAs = "mainform" Then
                ' Centers the form in the main area. For example, a mainwidth of 1000 gives a Left
                ' of (1000-380)/2 = 310. The Double result is rounded when it is stored in Left.
                Me.Left = (mainwidth - Me.Width) / 2
                Me.Top = (mainheight2 - Me.Height) / 2

            Else
                ' Default placement is near the right edge with a 65-pixel margin. For example, a
                ' mainwidth of 1366 gives a Left of 1366-380-65 = 921.
                Me.Left = mainwidth - Me.Width - 15 - 50
                Me.Top = 40
            End If


            Me.BackColor = colorMybaseBack

            ' The title overhangs both sides, so no gap shows at its edges.
            lblTitle.Left = -2
            lblTitle.Width = Me.Width + 20
            lblTitle.Top = -1

            panelMain.Left = 0
            ' The panel overlaps the title by one pixel and fills the rest of the form's height.
            panelMain.Top = lblTitle.Height - 1
            panelMain.Width = Me.Width
            panelMain.Height = Me.Height - panelMain.Top

            DGV.Left = 20
            DGV.Top = 20
            DGV.Width = Me.Width - 40
            DGV.Height = 280

            ' The add/edit panel is centered on the form and stays hidden until F2 or F3 is
            ' pressed.
            panelCreateSeries.Left = (Me.Width - panelCreateSeries.Width) / 2
            panelCreateSeries.Top = (Me.Height - panelCreateSeries.Height) / 2
            panelCreateSeries.Visible = False


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    Public Sub Load_Godwon()
        Try

            Dim condition As String = " sgcode='KITCHEN' "
            Dim sortField As String = "parnam"
            Dim dvfilter As New DataView()
            ' The view keeps current rows only, so rows that are deleted but not yet accepted are
            ' left out.
            dvfilter = New DataView(dtSupportAll, condition, sortField, DataViewRowState.CurrentRows)
            ' ToTable gives a separate table. The first-row removal further down therefore acts on
            ' that copy, not on the shared dtSupportAll.
            If meLoadAs = "transaction" Then dvfilter = New DataView(dvfilter.ToTable())

            ' On an empty view, the grid's data source, current cell and focus are all left as
            ' they were.
            If dvfilter.Count > 0 Then
                Call FormatDataGridView(DGV, StyleGrid.Bold, BackColor, "Courier New", colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 5)
                DGV.DataSource = dvfilter

                ' Every column is hidden first, then only the columns the mode needs are shown
                ' again.
                For i As Integer = 0 To DGV.ColumnCount - 1
                    DGV.Columns(i).Visible = False
                Next

                DGV.RowTemplate.Height = 25

                ' The check box column is unbound and is added only once. Load_Godwon runs again
                ' after each save, and without the Contains test a second "check" column would be
                ' added.
                If meLoadAs = "multi" Then
                    If Not DGV.Columns.Contains("check") Then
                        Dim checkColumn As DataGridViewColumn = New DataGridViewCheckBoxColumn()
                        checkColumn.Name = "check"
                        DGV.Columns.Add(checkColumn)
                    End If
                    DGV.Columns("check").Visible = True
                    DGV.Columns("check").DisplayIndex = 0
                    DGV.Columns("check").Width = 40
                    DGV.Columns("parnam").Width = 300
                ElseIf meLoadAs = "mainform" Then
                    DGV.Columns("scode").Width = 40
                    DGV.Columns("parnam").Width = 300

                Else
                    DGV.Columns("parnam").Width = 340
                End If

                DGV.Columns("parnam").Visible = True
                DGV.Columns("parnam").DisplayIndex = 1
                DGV.Columns("parnam").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                If meLoadAs = "mainform" Then
                    DGV.Columns("scode").Visible = True
                    DGV.Columns("scode").DisplayIndex = 2
                    DGV.Columns("scode").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End If
                ' In transaction mode the first row, the alphabetically first kitchen, is dropped,
                ' but only when more than one row is present.
                If meLoadAs = "transaction" And DGV.Rows.Count > 1 Then
                    DGV.Rows.RemoveAt(0)
                End If
                cnt = 0
                ' Puts the cursor on the first row's name so that searching and the multi-mode
                ' keys start from the top.
                DGV.CurrentCell = DGV.Rows(0).Cells("parnam")
                DGV.Focus()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Enter acts only in multi mode. Escape acts only in multi and mainform modes. F2 and F3 work
    ''' in every mode.
    ''' </summary>
    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown

        Dim keycode As Integer = e.KeyCode
        If keycode = Keys.Enter Then
            If meLoadAs = "multi" Then
                Multi_Select()
            End If
        End If

        If keycode = Keys.Escape Then
            If meLoadAs = "multi" Then
                Multi_Exit()
            ElseIf meLoadAs = "mainform" Then
                loadframe()
                mainform.Enabled = True
                mainform.Buttons.Button0.Focus()
                Me.Close()
                ShadowForm3.Close()
            End If
        End If

        If keycode = Keys.F2 Then

            meAs = "add"
            DGV.Enabled = False
            panelCreateSeries.Visible = True
            txtStore.Focus()
        End If

        If keycode = Keys.F3 Then
            meAs = "edit"
            DGV.Enabled = False
            panelCreateSeries.Visible = True
            ' From here to the end of this call, a runtime error such as having no current row
            ' skips to the next statement instead of raising.
            On Error Resume Next
            myStoreCode = DGV.Item("code", DGV.CurrentRow.Index).Value
            txtStore.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value
            txtStore.Focus()
        End If

        ' Acts only in mainform mode and only when the ItemDelete permission is "N" or "H". It
        ' disables this form and shows StopForm through WaitShadow, with DGV set as the control to
        ' focus afterwards.
        If keycode = Keys.Delete And meLoadAs = "mainform" Then
            If UserPower.MasterMenu.ItemDelete = "N" Or UserPower.MasterMenu.ItemDelete = "H" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            End If

        End If


        ' Numpad + checks the row and numpad - unchecks it, Space toggles it, and each of these
        ' moves down one row, stopping at the last. Numpad * checks every row and / clears every
        ' row.
        If meLoadAs = "multi" Then
            If keycode = Keys.Add Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If keycode = Keys.Subtract Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If

            If keycode = Keys.Space Then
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
            If keycode = Keys.Multiply Then
                For i As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = True
                Next
            ElseIf keycode = Keys.Divide Then
                For i As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = False
                Next

            End If
        End If
        ' Leaves the key unhandled, so the grid's own key handling still runs.
        e.Handled = False
    End Sub

    ''' <summary>
    ''' Type-ahead search on the name column, buffered in lblSearch. Space in multi mode, * - + /,
    ''' Enter and Escape are skipped because KeyDown uses them.
    ''' </summary>
    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim kchar As Integer = Asc(e.KeyChar)
        If Not (meLoadAs = "multi" And kchar = Keys.Space) _
           And kchar <> Asc("*"c) And kchar <> Asc("-"c) And kchar <> Asc("+"c) And kchar <> Asc("/"c) _
           And Not kchar = Keys.Enter And Not kchar = Keys.Escape Then

            Dim searchLen As Integer
            Dim textLen As Short
            ' Backspace removes the last buffered character, and the search then runs again on the
            ' shorter text.
            If kchar = Keys.Back Then
                textLen = Len(lblSearch.Text)
                If textLen > 0 Then
                    lblSearch.Text = Strings.Left(lblSearch.Text, textLen - 1)
                End If

            ElseIf kchar <> Keys.Escape And kchar <> Keys.Enter _
               And kchar <> Keys.Menu And kchar <> Asc("\"c) And kchar <> Asc("["c) _
               And kchar <> Keys.End And kchar <> Keys.Home Then
                ' Keys.End and Keys.Home are compared as the numbers 35 and 36, which are the
                ' codes of '#' and '$', so those two characters never reach the buffer. The buffer
                ' is upper-cased, so the case-sensitive match below only finds names stored in
                ' upper case.
                lblSearch.Text = UCase(lblSearch.Text & Chr(kchar))
            End If
            ' Resets the color of every row that no longer starts with the buffer. Matching rows
            ' are recolored in the next loop.
            For i As Integer = 0 To DGV.Rows.Count - 1
                searchLen = Len(Trim(lblSearch.Text))
                If Not (Strings.Left(DGV.Item("parnam", i).Value, searchLen) = Trim(lblSearch.Text) And searchLen > 0) Then
                    DGV.Rows(i).DefaultCellStyle.ForeColor = colorMybaseFore
                End If

            Next

            If kchar <> Keys.Escape And kchar <> Keys.Enter _
               And kchar <> Keys.Menu And kchar <> Asc("\"c) And kchar <> Asc("["c) _
               And kchar <> Keys.End And kchar <> Keys.Home Then

                searchLen = Len(Trim(lblSearch.Text))
                Dim locate As Integer
                For i As Integer = 0 To DGV.Rows.Count - 1
                    ' The first row whose name starts with the buffer becomes current and is
                    ' scrolled to sit up to seven rows below the top. For example, a match at row
                    ' 12 puts row 5 at the top. An empty buffer matches row 0.
                    If Strings.Left(DGV.Item("parnam", i).Value, searchLen) = Trim(lblSearch.Text) And locate = 0 Then
                        DGV.Rows(i).Selected = True
                        DGV.CurrentCell = DGV.Rows(i).Cells("parnam")
                        DGV.FirstDisplayedScrollingRowIndex = IIf(i > 7, i - 7, 0)
                        DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                        locate = 1

                    End If

                    If Strings.Left(DGV.Item("parnam", i).Value, searchLen) = Trim(lblSearch.Text) And searchLen > 0 Then
                        DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                    End If

                Next
                ' When nothing matches, the last character is dropped after the message, so the
                ' buffer falls back to the last prefix that did match. For example, "KITX" becomes
                ' "KIT".
                If Not (locate = 1) And searchLen > 0 Then
                    MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                    textLen = Len(lblSearch.Text)
                    If textLen > 0 Then
                        lblSearch.Text = Strings.Left(lblSearch.Text, textLen - 1)

                    End If

                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs the same matching as the second half of DGV_KeyPress on the current buffer without
    ''' adding a character. It does not first reset the colors of rows that no longer match.
    ''' </summary>
    Sub DirectSerch()
        X = Len(Trim(lblSearch.Text))
        Dim locate As Short
        Dim textLen As Short
        For i As Integer = 0 To DGV.Rows.Count - 1

            If Strings.Left(DGV.Item("parnam", i).Value, X) = Trim(lblSearch.Text) And locate = 0 Then
                DGV.Rows(i).Selected = True
                DGV.CurrentCell = DGV.Rows(i).Cells("parnam")
                DGV.FirstDisplayedScrollingRowIndex = IIf(i > 7, i - 7, 0)
                DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                locate = 1
            End If

            If Strings.Left(DGV.Item("parnam", i).Value, X) = Trim(lblSearch.Text) And X > 0 Then
                DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
            End If

        Next
        If Not (locate = 1) And X > 0 Then

            MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
            textLen = Len(lblSearch.Text)
            If textLen > 0 Then
                lblSearch.Text = Strings.Left(lblSearch.Text, textLen - 1)

            End If
        End If

    End Sub

    Private Sub txtStore_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtStore.KeyDown
        Dim keycode As Integer = e.KeyCode
        If keycode = Keys.Enter Then


            ' The write has to finish before dataTable_SupportAll runs, or the refreshed table
            ' would not hold the change.
            If meAs = "add" Then
                addStore()
            ElseIf meAs = "edit" Then
                updateStore()

            End If

            ' The list reads dtSupportAll, so it is read again to hold the saved kitchen.
            dataTable_SupportAll()
            panelCreateSeries.Visible = False
            txtStore.Text = ""
            Load_Godwon()
            DGV.Enabled = True
            DGV.Focus()
        End If

        ' Escape closes the panel and discards the typed name without writing anything.
        If keycode = Keys.Escape Then

            panelCreateSeries.Visible = False
            txtStore.Text = ""
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The new code is one more than the code returned first by the descending sort, or 101 when
    ''' there are no kitchen rows. For example, a top code of "105" gives 106.
    ''' </summary>
    Public Sub addStore()
        Dim oledbConnection = New OleDbConnection
        oledbConnection.ConnectionString = connectionString
        oledbConnection.Open()
        Dim command As String = String.Empty
        If DataFrom = "server" Then
            command = "SELECT top 1 code FROM supportall where sgcode='KITCHEN' order by code desc "
        Else
            command = "select top 1 code from supportall where sgcode='KITCHEN' order by code desc"
        End If

        Dim da As New OleDbDataAdapter(command, oledbConnection)

        Dim ds As New DataSet
        da.Fill(ds, "ser")
        Dim myCode As Integer = 101

        If ds.Tables("ser").Rows.Count > 0 Then
            myCode = Val(ds.Tables("ser").Rows(0).Item("code")) + 1
        End If

        ' OleDb binds ? placeholders by position, not by name, so the parameters must be added in
        ' the same order as the columns. The scode value comes from TextBox1.
        Dim cmd As New OleDbCommand With {.Connection = oledbConnection, _
                       .CommandText = "insert into supportall(code,parnam,sgcode,scode) values(?,?,?,?)"}
        cmd.Parameters.AddWithValue("@code", myCode)
        cmd.Parameters.AddWithValue("@parnam", txtStore.Text)
        cmd.Parameters.AddWithValue("@sgcode", "KITCHEN")
        cmd.Parameters.AddWithValue("@scode", TextBox1.Text)
        cmd.ExecuteNonQuery()
        oledbConnection.Close()
    End Sub

    ''' <summary>
    ''' Renames only the kitchen row whose code equals myStoreCode. An unset code is sent as an
    ''' empty string.
    ''' </summary>
    Public Sub updateStore()
        Dim oledbConnection = New OleDbConnection
        oledbConnection.ConnectionString = connectionString
        oledbConnection.Open()

        Dim cmd As New OleDbCommand With {.Connection = oledbConnection, _
         .CommandText = "update supportall set parnam=? where sgcode='KITCHEN' and code=?"}
        cmd.Parameters.AddWithValue("@parnam", txtStore.Text)
        cmd.Parameters.AddWithValue("@code", If(myStoreCode, String.Empty))

        cmd.ExecuteNonQuery()
        oledbConnection.Close()
    End Sub

    ''' <summary>
    ''' Removes the kitchen row whose code equals myStoreCode, sending an empty string when it is
    ''' unset.
    ''' </summary>
    Public Sub DeleteStore()
        Dim oledbConnection = New OleDbConnection
        oledbConnection.ConnectionString = connectionString
        oledbConnection.Open()

        Dim cmd As New OleDbCommand With {.Connection = oledbConnection, _
         .CommandText = "delete from supportall where sgcode='KITCHEN' and code=?"}
        cmd.Parameters.AddWithValue("@code", If(myStoreCode, String.Empty))
        cmd.ExecuteNonQuery()
        oledbConnection.Close()
    End Sub
    ''' <summary>
    ''' Joins the scode values of the checked rows. For example, checked K1 and K3 give "'K1','K3'"
    ''' with a count of 2, after the trailing comma is cut off. When nothing is checked, the current
    ''' row alone is sent with a count of 1.
    ''' </summary>
    Public Sub Multi_Select()
        Dim cn As Integer = 0
        myStoreCodeList = String.Empty
        For R As Integer = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", R).Value = True Then
                myStoreCodeList = myStoreCodeList & "'" & DGV.Item("scode", R).Value & "',"
                cn += 1
            End If
        Next
        If myStoreCodeList.Length > 0 Then
            myStoreCodeList = Mid(myStoreCodeList, 1, Len(myStoreCodeList) - 1)
        Else

            myStoreCodeList = "'" & DGV.Item("scode", DGV.CurrentRow.Index).Value & "'"
            cn = 1
        End If


        ' Only a StockSalesAnalysisForm caller is handled. For any other caller, nothing is passed
        ' back and this form stays open.
        If meCallTo.Name = "StockSalesAnalysisForm" Then
            StockSalesAnalysisForm.myStore = myStoreCodeList
            StockSalesAnalysisForm.myStoreCount = cn
            StockSalesAnalysisForm.Enabled = True
            StockSalesAnalysisForm.txtParty.Focus()
            Me.Close()
            ShadowForm3.Close()
        End If

    End Sub
    ''' <summary>
    ''' Cancelling resets the caller to no store filter and shows "ALL" in its store box.
    ''' </summary>
    Public Sub Multi_Exit()

        If meCallTo.Name = "StockSalesAnalysisForm" Then
            StockSalesAnalysisForm.myStore = ""
            StockSalesAnalysisForm.myStoreName = ""
            StockSalesAnalysisForm.Enabled = True
            StockSalesAnalysisForm.txtGodwon.Text = "ALL"

            StockSalesAnalysisForm.txtParty.Focus()
            Me.Close()
            ShadowForm3.Close()

        End If

    End Sub

    Private Sub LblClose_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblClose.MouseHover
        LblClose.BackColor = Color.Red
        LblClose.ForeColor = Color.White
        LblClose.Font = New Font("Arial", 18, FontStyle.Bold)
    End Sub

    Private Sub LblClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblClose.MouseLeave
        LblClose.BackColor = lblTitle.BackColor
        LblClose.ForeColor = Color.Yellow
        LblClose.Font = New Font("Arial", 17, FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' Sends Escape to the focused control. From the grid this runs the mode's exit path, and from
    ''' txtStore it cancels the edit panel.
    ''' </summary>
    Private Sub LblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblClose.Click
        SendKeys.Send("{Esc}")
    End Sub

End Class
