' Lets a user view and edit one tailor's rate and quantity for each item in the DRESS category,
' then write them back to the rate table. load_RateList reads the tailor fields, so they must be
' set before it runs. It fills newDt, which backs the grid. In the grid, typed characters build a
' search string in lblSearch, and Enter opens the txtQty/txtRate overlay boxes for the current
' row. Escape with pending changes, or Ctrl+S, opens the save panel, whose Yes button calls
' SAVE_PriceList to replace this tailor's DRESS rows.
Imports System.Data.OleDb

Public Class StitchingTailorDressMappingForm

    ''' <summary>
    ''' Filled in AlignMe; the search code uses its text colours to reset and highlight matching
    ''' rows.
    ''' </summary>
    Dim myColor As ColorMenuModule.Colors
    Public myTailorCode As String
    Public myTailorName As String
    Public myTailorAdd As String
    Public myTailorContact As String
    Public myDressCode As Double
    ''' <summary>
    ''' Records which key opened the save panel: 27 for Escape and 19 for Ctrl+S. btnSaveNo_Click
    ''' reads it to choose between closing the form and returning to the grid.
    ''' </summary>
    Dim LastKeycode As Integer = 0
    ''' <summary>
    ''' Set to "yes" by Delete or by committing a row with Enter in txtRate, and never cleared here.
    ''' Only Escape in the grid reads it, to choose between prompting and closing at once.
    ''' </summary>
    Dim SomeChanges As String = String.Empty
    ''' <summary>
    ''' Data source of the grid. Its srno column holds each row's position, which the search maps
    ''' back to grid row indexes, so it relies on the grid rows staying in newDt order.
    ''' </summary>
    Dim newDt As DataTable

    Public Sub New()
        InitializeComponent()
        ' Makes the form an MDI child of MainMdi.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub StitchingTailorDressMappingForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Once this form closes, control goes back to mainform: it is re-enabled and activated,
        ' and its first button gets focus.
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    Private Sub StitchingTailorDressMappingForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AlignMe()
    End Sub

    ''' <summary>
    ''' Sizes the form to the main area and stacks the title, header, column-header, grid and footer
    ''' panels from the top down.
    ''' </summary>
    Private Sub AlignMe()
        myColor = New ColorMenuModule.Colors
        Dim i As Integer
        Load_Color_From_ColorMenu(ColorMenu.Window10)
        myColor.colorMybaseBack = ColorFormBack
        myColor.colorMybaseLabelFore = ColorLableFore
        myColor.colorMybaseTextFore = ColorTextFore
        myColor.colorMybaseSelectedBack = ColorSelectedBack
        myColor.colorMybaseSelectedFore = ColorSelectedFore
        myColor.ColorMybaseSelectedForeDGV = ColorSelectedForeDGV


        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        Me.BackColor = myColor.colorMybaseBack

        panelHeader.Left = 0
        panelHeader.Top = lblTitle.Height
        panelHeader.Width = Me.Width

        panelItemHeader.Left = 0
        panelItemHeader.Top = panelHeader.Top + panelHeader.Height
        panelItemHeader.Width = Me.Width

        lblDressName.Left = 5
        ' The rate label sits at the right edge and the qty label just left of it, and the
        ' dress-name label fills the rest. The overlay text boxes and grid columns later take
        ' these Lefts and widths, so the editors line up with their columns.
        lblRate.Left = Me.Width - lblRate.Width - 5
        lblQty.Left = lblRate.Left - lblQty.Width
        lblDressName.Width = lblQty.Left - lblDressName.Left

        panelFooter.Left = 0
        panelFooter.Top = Me.Height - panelFooter.Height
        panelFooter.Width = Me.Width

        lblSearch.Text = ""

        panelDGV.Left = 0
        panelDGV.Top = panelItemHeader.Top + panelItemHeader.Height
        panelDGV.Width = Me.Width
        panelDGV.Height = panelFooter.Top - panelDGV.Top

        txtQty.Left = lblQty.Left
        txtQty.BackColor = myColor.colorMybaseBack
        txtQty.ForeColor = Color.Blue
        txtRate.Left = lblRate.Left
        txtRate.BackColor = myColor.colorMybaseBack
        txtRate.ForeColor = Color.Blue

        txtQty.Visible = False
        txtRate.Visible = False


        DGV.Left = 5
        DGV.Width = Me.Width - 5
        DGV.Top = 10
        ' Snaps the grid height to whole 28-pixel rows, matching RowTemplate.Height. For example,
        ' a panel 600 high gives 580 / 28 = 20.71, which the Integer assignment rounds to 21, for
        ' a height of 588.
        i = (panelDGV.Height - 20) / 28
        DGV.Height = i * 28


        FormatDataGridView(DGV, StyleGrid.Regular, myColor.colorMybaseBack, "Courier New", myColor.colorMybaseTextFore, myColor.colorMybaseSelectedBack, myColor.colorMybaseSelectedFore, 6)
        ' Alternating rows are drawn with each colour channel 10 lower than the form background.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R - 10, myColor.colorMybaseBack.G - 10, myColor.colorMybaseBack.B - 10))
        DGV.RowTemplate.Height = 28


        ' The save panel is centred on the form and stays hidden until Shadow("save") shows it.
        panelSave.Left = (Me.Width - panelSave.Width) / 2
        panelSave.Top = (Me.Height - panelSave.Height) / 2
        panelSave.Visible = False
        panelShadow.Visible = False
    End Sub

    Public Sub load_RateList()
        Dim Mycon As New OleDbConnection
        Try
            Mycon.ConnectionString = connectionString
            Mycon.Open()

            Dim Str As String = String.Empty
            Dim Mycmd As New OleDbCommand
            Mycmd.Connection = Mycon
            ' The first supportall row for the DRESS category supplies the item group code. If
            ' there is none, the method shows a message and returns with the grid unchanged, and
            ' Finally still closes the connection.
            Mycmd.CommandText = "select code from supportall where parnam='DRESS' and sgcode='CATEG'"
            Dim da As New OleDbDataAdapter(Mycmd)
            Dim dt As New DataTable
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                Str = dt.Rows(0).Item("code")
            Else
                MsgBox("Please Create Categary 'DRESS' ")
                Return
            End If

            lblTailorName.Text = myTailorName
            lblTailorAddress.Text = myTailorAdd
            lblContactNo.Text = myTailorContact

            DGV.Refresh()
            DGV.RowTemplate.Height = 28
            FormatDataGridView(DGV, StyleGrid.Regular, Me.BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 6)

            Dim Qry As String = String.Empty

            ' For each item in the group, two correlated subqueries return this tailor's DRESS
            ' ratea and edisc1, or null when the item has no rate row. OleDb parameters are
            ' positional, so the three AddWithValue calls must stay in the order of the ? marks.
            Qry = "select i.code,i.name,i.billname,i.packing,i.mrp,(select ratea from rate where rate.code like i.code and rate.pcode=? and rate.type='DRESS')as rate1,(select edisc1 from rate where rate.code like i.code and rate.pcode=?  and rate.type='DRESS')as qty1 from items i where i.gcode2=?  order by i.billname "

            Dim Mytable As DataTable = Nothing
            Dim subdb As New OleDbDataAdapter(Qry, Mycon)
            ' A tailor code of Nothing is sent as an empty string.
            subdb.SelectCommand.Parameters.AddWithValue("@pcode1", If(myTailorCode, String.Empty))
            subdb.SelectCommand.Parameters.AddWithValue("@pcode2", If(myTailorCode, String.Empty))
            subdb.SelectCommand.Parameters.AddWithValue("@gcode2", If(Str, String.Empty))
            Mytable = New DataTable
            subdb.Fill(Mytable)
            Mycon.Close()

            newDt = New DataTable
            ' Clone copies only the schema. The extra srno, qty and rate columns are display
            ' fields, derived from rate1 and qty1 in the loop below.
            newDt = Mytable.Clone()
            newDt.Columns.Add("srno", GetType(Double))
            newDt.Columns.Add("qty", GetType(String))
            newDt.Columns.Add("rate", GetType(String))

            Dim rNo As Integer = 0
            For Each dr1 As DataRow In Mytable.Rows
                newDt.ImportRow(dr1)
                Dim rnd As DataRow = newDt.Rows(newDt.Rows.Count - 1)
                rnd("srno") = rNo
                ' A missing rate shows as "-". Otherwise it is formatted to Setting.Deci decimals:
                ' with Deci = 2, a rate1 of 45.5 becomes "45.50".
                If IsDBNull(rnd("rate1")) Then
                    rnd("rate") = "-"
                Else
                    rnd("rate") = Format(Val(rnd("rate1")), "0." & StrDup(Setting.Deci, "0"))
                End If
                If IsDBNull(rnd("qty1")) Then
                    rnd("qty") = "-"
                Else
                    rnd("qty") = rnd("qty1")
                End If
                rNo = rNo + 1
            Next

            DGV.DataSource = newDt
            ' Every column is hidden first, so only the ones enabled below appear, in DisplayIndex
            ' order.
            For i = 0 To DGV.Columns.Count - 1
                DGV.Columns(i).Visible = False
            Next
            Dim dc As Integer = 0
            ' When Setting.Itmcode is Y or A, name is shown at 250 pixels and billname takes the
            ' rest of the dress-name width. Otherwise billname alone takes the full width.
            If Setting.Itmcode = "Y" Or Setting.Itmcode = "A" Then
                dc = dc + 1
                DGV.Columns("name").Visible = True
                DGV.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DGV.Columns("name").Width = 250
                DGV.Columns("name").DisplayIndex = 1

                dc = dc + 1
                DGV.Columns("billname").Visible = True
                DGV.Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DGV.Columns("billname").Width = lblDressName.Width - 250
                DGV.Columns("billname").DisplayIndex = dc
            Else
                dc = dc + 1
                DGV.Columns("billname").Visible = True
                DGV.Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DGV.Columns("billname").Width = lblDressName.Width
                DGV.Columns("billname").DisplayIndex = dc
            End If

            dc = dc + 1
            DGV.Columns("qty").Visible = True
            DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("qty").Width = lblRate.Width
            DGV.Columns("qty").DisplayIndex = dc

            dc = dc + 1
            DGV.Columns("rate").Visible = True
            DGV.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("rate").Width = lblRate.Width
            DGV.Columns("rate").DisplayIndex = dc
            DGV.Columns("rate").DefaultCellStyle.Format = Format(0, "0." & StrDup(Setting.Deci, "0"))


            DGV.Refresh()
            DGV.Focus()
        Catch ex As Exception
            ' Any failure, including a missing table or column, is only shown in a message box.
            MsgBox(ex.ToString)
        Finally
            Mycon.Close()
        End Try
    End Sub

    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        ' The selected row is shown dark green only while the grid has focus; DGV_Leave makes it
        ' blend with the background.
        DGV.DefaultCellStyle.SelectionForeColor = Color.White
        DGV.DefaultCellStyle.SelectionBackColor = Color.DarkGreen
    End Sub

    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionForeColor = Color.Blue
        DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        Dim CurrRow As Integer = DGV.CurrentRow.Index

        ' Escape prompts to save only if something changed, and otherwise closes at once.
        ' LastKeycode 27 makes the No button close without saving.
        If e.KeyCode = Keys.Escape Then
            If SomeChanges = "yes" Then
                LastKeycode = 27
                DGV.Enabled = False
                Call Shadow("save")
                btnSaveYes.Focus()
            Else
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.Enter Then
            Dim xLineserial As Integer = DGV.CurrentRow.Index
            DGV.CurrentCell = DGV.Rows(CurrRow).Cells("billname")
            If DGV.FirstDisplayedScrollingRowIndex > 0 Then
                If xLineserial >= DGV.CurrentRow.Index Then
                    ' The overlay boxes sit on the current row's visible line: DGV.Top plus 28 for
                    ' each row below the first displayed row. For example, row 12 with row 5 at
                    ' the top is placed at DGV.Top + 196.
                    txtQty.Top = DGV.Top + ((DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28)
                    txtRate.Top = DGV.Top + ((DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28)
                End If
            Else
                If xLineserial >= DGV.CurrentRow.Index Then
                    txtQty.Top = DGV.Top + ((DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28)
                    txtRate.Top = DGV.Top + ((DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28)
                ElseIf DGV.CurrentRow.Index >= 1 Then
                    txtQty.Top = DGV.Top + ((DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28)
                    txtRate.Top = DGV.Top + ((DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28)
                Else
                    txtQty.Top = DGV.Top
                    txtRate.Top = DGV.Top
                End If
            End If
            xLineserial = DGV.CurrentRow.Index
            txtQty.Visible = True
            txtRate.Visible = True
            ' Prefills the editors from the row. Val of "-" is 0, so an empty row shows zero
            ' values. Quantity is always shown with two decimals, while rate uses Setting.Deci.
            If Not IsDBNull(DGV.Item("rate", DGV.CurrentRow.Index).Value) Then
                txtRate.Text = Format(Val(DGV.Item("rate", DGV.CurrentRow.Index).Value), "0." & StrDup(Setting.Deci, "0"))
            Else
                txtRate.Text = "0." & StrDup(Setting.Deci, "0")
            End If

            If Not IsDBNull(DGV.Item("qty", DGV.CurrentRow.Index).Value) Then
                txtQty.Text = Format(Val(DGV.Item("qty", DGV.CurrentRow.Index).Value), "0.00")
            Else
                txtQty.Text = "0." & StrDup(Setting.Deci, "0")
            End If

            txtQty.Focus()
            ' Disabling the grid sends keys to the editors until Escape or Enter in them
            ' re-enables it. Handled stops the grid from moving to the next row on Enter.
            DGV.Enabled = False
            e.Handled = True
        ElseIf e.KeyCode = Keys.Delete Then
            ' Marking both cells "-" clears the row. SAVE_PriceList skips rows where neither value
            ' is above zero, so the row is left out on save.
            SomeChanges = "yes"
            DGV.Rows(DGV.CurrentRow.Index).Cells("rate").Value = "-"
            DGV.Rows(DGV.CurrentRow.Index).Cells("qty").Value = "-"
        ElseIf e.KeyCode = Keys.End Then
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("billname")
        ElseIf e.KeyCode = Keys.Home Then
            DGV.Rows(0).Selected = True
            DGV.CurrentCell = DGV.Rows(0).Cells("billname")
        End If
    End Sub

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim TABLE As String = "billname"
        Dim asciikey As Integer
        asciikey = Asc(e.KeyChar)

        Call JetLoad_KeyPress(asciikey, sender, Me)
        ' Ctrl+S arrives as character 19. It opens the save panel even when nothing changed, and
        ' LastKeycode 19 makes No return to the grid.
        If asciikey = 19 Then ''ctrl+s
            LastKeycode = 19
            DGV.Enabled = False
            Call Shadow("save")
            btnSaveYes.Focus()
        End If

        If asciikey = 19 Then

        Else
            If asciikey <> 13 And asciikey <> 27 Then
                Dim le As Integer
                ' Backspace removes the last search character and then searches again with the
                ' shorter text.
                If asciikey = 8 Then
                    le = Len(lblSearch.Text)
                    If le > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, le - 1)
                Else
                    ' % ' and [ stay out: the filter below does not double quotes and reads them as pattern or quote characters.
                    If asciikey <> 27 And asciikey <> 13 And asciikey <> 37 And asciikey <> 39 And asciikey <> 18 And asciikey <> 91 Then
                        lblSearch.Text = UCase(lblSearch.Text & Chr(asciikey))
                    End If
                End If

                If asciikey <> 27 And asciikey <> 13 And asciikey <> 37 And asciikey <> 39 And asciikey <> 18 And asciikey <> 91 Then

                    ' On tables of 10000 rows or more, neither the per-row colour reset nor the
                    ' match highlighting runs, which avoids touching every row on each keystroke.
                    If newDt.Rows.Count < 10000 Then
                        For i = 0 To DGV.Rows.Count - 1
                            DGV.Rows.Item(i).DefaultCellStyle.ForeColor = myColor.colorMybaseTextFore
                        Next
                    End If

                    Dim searchLen As Integer = Len(Trim(lblSearch.Text))
                    Dim st As String = String.Empty
                    Dim fd As Integer = 0
                    ' In mode "A" the filter matches anywhere in billname, or in name joined with
                    ' billname when Itmcode is "A". "*" is bracketed because DataTable filters
                    ' treat it as a wildcard. An empty search instead compares billname with the
                    ' empty text.
                    If uset_ItemIndex = "A" Then
                        If searchLen > 0 Then
                            If Setting.Itmcode = "A" Then
                                st = "(name+''+billname) like '%" & lblSearch.Text.Replace("*", "[*]") & "%' "
                            Else
                                st = "billname like '%" & lblSearch.Text.Replace("*", "[*]") & "%' "
                            End If
                        Else
                            st = "(" & TABLE & ")='" & lblSearch.Text & "' "
                        End If
                    Else
                        ' Other modes match a prefix. "SH" gives SUBSTRING(billname,1,2)='SH', and
                        ' an empty search compares the first character with a space.
                        st = "SUBSTRING(" & TABLE & ",1," & IIf(searchLen > 0, searchLen, 1) & ")='" & IIf(searchLen > 0, lblSearch.Text, " ") & "' "
                    End If

                    Dim row As DataRow() = newDt.Select(st)
                    For Each rnd As DataRow In row
                        If fd = 0 Then
                            ' The first match becomes the current row and is scrolled to three
                            ' rows below the top. For example, srno 10 leaves row 7 as the first
                            ' displayed row, while srno 2 keeps row 0 at the top.
                            DGV.Rows(rnd("srno")).Selected = True
                            DGV.CurrentCell = DGV.Rows(rnd("srno")).Cells(TABLE)
                            DGV.FirstDisplayedScrollingRowIndex = IIf(rnd("srno") > 3, rnd("srno") - 3, 0)
                            fd = 1
                            If newDt.Rows.Count > 10000 Then
                                Exit For
                            End If
                        End If
                        ' Later matches are recoloured only for a non-empty search on a table
                        ' under 10000 rows. On larger tables the loop stops after the first match.
                        If searchLen > 0 And newDt.Rows.Count < 10000 Then
                            DGV.Rows(rnd("srno")).DefaultCellStyle.ForeColor = myColor.ColorMybaseSelectedForeDGV
                        End If
                    Next

                    ' When nothing matches, the last character is dropped, so the search text
                    ' returns to the longest prefix that still matched.
                    If fd <> 1 And searchLen > 0 Then
                        MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                        le = Len(lblSearch.Text)
                        If le > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, le - 1)
                    End If
                End If
            End If
            ' Setting asciikey to 0 marks the key as handled below, so the grid does not act on
            ' characters used for the search. Code 19 skips this block and is left unhandled.
            asciikey = 0
        End If

        If asciikey = 0 Then e.Handled = True
    End Sub


    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtRate.Enter, txtQty.Enter
        ' sender is used late-bound. These handlers serve both overlay boxes and only swap their
        ' colours.
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub

    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtRate.Leave, txtQty.Leave
        sender.BackColor = Me.BackColor
        sender.ForeColor = Color.Blue

        ' Only the rate box is reformatted on leaving, to Setting.Deci decimals; quantity text is
        ' left as typed.
        If sender.Name = "txtRate" Then
            sender.text = Format(Val(sender.text), "0." & StrDup(Setting.Deci, "0"))
        End If

    End Sub

    Private Sub txtQty_KeyDown(sender As Object, e As KeyEventArgs) Handles txtQty.KeyDown
        Select Case e.KeyCode
            ' Escape discards the row's edit: it hides and resets both boxes and gives control
            ' back to the grid without touching the cells.
            Case Keys.Escape
                txtRate.Visible = False
                txtQty.Visible = False
                txtRate.Text = "0." & StrDup(Setting.Deci, "0")
                txtQty.Text = "0"
                DGV.Enabled = True
                DGV.Focus()
            Case Keys.Enter
                ' Enter on quantity only moves to the rate box; the row is written when Enter is
                ' pressed there.
                txtRate.Focus()
        End Select
    End Sub

    Private Sub txtRate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRate.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                txtRate.Visible = False
                txtQty.Visible = False
                txtRate.Text = "0." & StrDup(Setting.Deci, "0")
                txtQty.Text = "0"
                DGV.Enabled = True
                DGV.Focus()
            Case Keys.Enter
                ' The row counts as changed even if the values typed are the same as before.
                SomeChanges = "yes"
                ' If either value is above zero, both are stored formatted. For example, rate 0
                ' and qty 3 become "0.00" and "3.00" when Deci = 2. If both are zero, the row is
                ' cleared to "-".
                If Val(txtRate.Text) > 0 Or Val(txtQty.Text) > 0 Then
                    DGV.Rows(DGV.CurrentRow.Index).Cells("rate").Value = Format(Val(txtRate.Text), "0." & StrDup(Setting.Deci, "0"))
                    DGV.Rows(DGV.CurrentRow.Index).Cells("qty").Value = Format(Val(txtQty.Text), "0.00")
                Else
                    DGV.Rows(DGV.CurrentRow.Index).Cells("rate").Value = "-"
                    DGV.Rows(DGV.CurrentRow.Index).Cells("qty").Value = "-"
                End If
                txtRate.Visible = False
                txtQty.Visible = False
                txtRate.Text = "0." & StrDup(Setting.Deci, "0")
                txtQty.Text = "0"
                DGV.Enabled = True
                ' After a commit, the cursor moves to the next row unless this is the last one.
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("billname")
                End If

                DGV.Focus()
        End Select
    End Sub

    Public Sub SAVE_PriceList()
        Dim Mycon As New OleDbConnection
        Mycon.ConnectionString = connectionString
        Mycon.Open()

        Dim QryStr As String = String.Empty

        ' Deletes every DRESS rate row for this tailor, then inserts one row per grid line whose
        ' rate or quantity is above zero. The grid becomes the complete price list for the tailor.
        QryStr = "delete from rate where pcode=? and type='DRESS' "
        Dim Mycmd As New OleDbCommand(QryStr, Mycon)
        Mycmd.Parameters.AddWithValue("@pcode", If(myTailorCode, String.Empty))
        Mycmd.ExecuteNonQuery()
        For i = 0 To DGV.Rows.Count - 1
            If Val(DGV.Item("rate", i).Value) > 0 Or Val(DGV.Item("qty", i).Value) > 0 Then
                Dim cmd As New OleDbCommand
                cmd.Connection = Mycon
                cmd.CommandText = "insert into rate(pcode,code,ratea,edisc1,type) values(?,?,?,?,?)"
                cmd.Parameters.AddWithValue("@pcode", myTailorCode)
                cmd.Parameters.AddWithValue("@code", DGV.Item("code", i).Value)
                ' The inserted values are the display strings from the grid cells, such as
                ' "45.50".
                cmd.Parameters.AddWithValue("@ratea", DGV.Item("rate", i).Value)
                cmd.Parameters.AddWithValue("@edisc1", DGV.Item("qty", i).Value)
                cmd.Parameters.AddWithValue("@type", "DRESS")
                cmd.ExecuteNonQuery()
            End If
        Next
        Mycon.Close()
    End Sub

#Region "Save"
    ''' <summary>
    ''' Only "save" is handled. The shadow panel has the save panel's size, is offset 15 pixels
    ''' right and down, and is drawn behind it.
    ''' </summary>
    Public Sub Shadow(ByVal pnl As String)
        If pnl = "save" Then
            panelSave.Visible = True
            panelShadow.Left = panelSave.Left + 15
            panelShadow.Top = panelSave.Top + 15
            panelShadow.Width = panelSave.Width
            panelShadow.Height = panelSave.Height
            panelShadow.Visible = True
            panelSave.BringToFront()
        End If
    End Sub

    Private Sub btnSaveYes_Enter(sender As Object, e As EventArgs) Handles btnSaveYes.Enter, btnSaveNo.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnSaveYes_Leave(sender As Object, e As EventArgs) Handles btnSaveYes.Leave, btnSaveNo.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub btnSaveYes_KeyDown(sender As Object, e As KeyEventArgs) Handles btnSaveYes.KeyDown, btnSaveNo.KeyDown
        ' Escape on either button closes the panel and returns to the grid without saving,
        ' whichever key opened the panel.
        If e.KeyCode = Keys.Escape Then
            panelSave.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    Private Sub btnSaveYes_Click(sender As Object, e As EventArgs) Handles btnSaveYes.Click
        ' Saves and closes. The save runs against the grid's current cell values.
        Call SAVE_PriceList()
        Me.Close()
    End Sub

    Private Sub btnSaveNo_Click(sender As Object, e As EventArgs) Handles btnSaveNo.Click
        ' If Escape opened the panel, No closes the form and discards the edits. After Ctrl+S, it
        ' returns to the grid with the edits kept.
        If LastKeycode = 27 Then
            Me.Close()
        Else
            panelSave.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
#End Region

End Class
