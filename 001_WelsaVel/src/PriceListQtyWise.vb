' Shows the quantity-wise rate entries from the rate table joined to items in a grid, where the
' user can search by typing, edit an entry, delete one, or add a new one. Load_QtyWiseRates fills
' the shared DataTable dt and binds it with one extra blank row at the end. Enter on an existing
' row fills the editor boxes that sit over the grid in "update" mode. Enter on the blank row opens
' the item list form instead, and updateRateList_panelRates later shows the same boxes in "insert"
' mode. Enter in the rate box then saves through Update_Rate or Insert_Rate, chosen by myWork, and
' the save uses the row that is current in the grid.
Imports System.Data.OleDb

Friend Class PriceListQtyWise

    Public MyItem As New ItemClass()
    ''' <summary>
    ''' Hold the item chosen for a new entry. updateRateList_panelRates displays these fields and
    ''' Insert_Rate writes them, so they must be set before either is called.
    ''' </summary>
    Public myItemCode As Double
    Public myItemName As String
    Public myItemRate As Double
    Public myItemPrate As Double

    ''' <summary>
    ''' Holds the rows from the last load, plus the added sno column and the trailing blank row. The
    ''' type-ahead search filters this table rather than the grid.
    ''' </summary>
    Private dt As DataTable
    ''' <summary>
    ''' Set to "insert" or "update" before the editors are shown. txtRate_KeyDown saves only for
    ''' these two values; any other value saves nothing.
    ''' </summary>
    Public myWork As String

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

    ''' <summary>
    ''' Closes the item list form in slot ifIndex before freeing the slot, which undoes the
    ''' increment made in Load. Reversing these two steps would close the wrong slot.
    ''' </summary>
    Private Sub PriceListQtyWise_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        newItemListForm(ifIndex).Close()
        ifIndex = ifIndex - 1
    End Sub

    ''' <summary>
    ''' Reserves the next ifIndex slot for this form's own item list form. The grid is not filled
    ''' here: Load_QtyWiseRates is public and has to be called separately.
    ''' </summary>
    Private Sub PriceListQtyWise_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ifIndex = ifIndex + 1
        newItemListForm(ifIndex) = New itemform
        AlignMe()
    End Sub


#Region "Color Me"
    Private colorMybaseBack As Color
    Private colorMybaseLabelFore As Color
    Private colorMybaseTextFore As Color
    Private colorMybaseSelectedBack As Color
    Private colorMybaseSelectedFore As Color
    Private ColorMybaseSelectedForeDGV As Color
#End Region

    ''' <summary>
    ''' Names the column the prefix search compares against.
    ''' </summary>
    Public myIndexOn As String
    Private Sub AlignMe()

        ' Only uset_ItemIndex = "C" gives "name"; "I", "A" and any other value all give
        ' "billname".
        myIndexOn = IIf(uset_ItemIndex = "I", "billname", IIf(uset_ItemIndex = "C", "name", IIf(uset_ItemIndex = "A", "billname", "billname")))

#Region "Color me"
        ' Copies the theme colours into fields so that later handlers can restore normal or
        ' selected colours without reloading the theme.
        Load_Color_From_ColorMenu(ColorMenu.Window10)

        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore

        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

#End Region
        'Set form back color 

        Me.Left = 0 : Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2
        Me.BackColor = colorMybaseBack
        panelBack.BackColor = colorMybaseBack
        panelHeader.BackColor = colorMybaseBack
        panelFooter.BackColor = colorMybaseBack

        ' The editor boxes and labels form an overlay that stays hidden until Enter is pressed on
        ' a row.
        lblItemName.Visible = False
        txtDF.Visible = False
        txtDT.Visible = False
        txtQty.Visible = False
        txtRate.Visible = False
        lblPrate.Visible = False
        txtDF.BackColor = colorMybaseBack
        txtDT.BackColor = colorMybaseBack
        txtQty.BackColor = colorMybaseBack
        txtRate.BackColor = colorMybaseBack


        txtDF.ForeColor = colorMybaseTextFore
        txtDT.ForeColor = colorMybaseTextFore
        txtQty.ForeColor = colorMybaseTextFore
        txtRate.ForeColor = colorMybaseTextFore

        ' lblSearch holds the type-ahead text that DGV_KeyPress builds, so it starts out empty.
        lblSearch.Text = ""

    End Sub


    ''' <summary>
    ''' Row index saved just before a delete so that the reload can put the cursor back near the
    ''' same place. It starts at 0, which sends the cursor to the blank row.
    ''' </summary>
    Dim myIndex As Integer

    Public Sub Load_QtyWiseRates()


        FormatDataGridView(DGV, StyleGrid.Regular, colorMybaseBack, "Courier New", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 6)

        'Set Alternate ROw Back Color
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGV.Refresh()
        ' The height is rounded down to a whole number of 28-pixel rows. For example, a 300-pixel
        ' gap gives Int(10.71) = 10 rows, or 280 pixels, so no row is shown cut off.
        With DGV
            .BackgroundColor = colorMybaseBack

            'ADjust hieght as per no. of rows
            .Height = Int(((panelSearch.Top - DGV.Top) / 28)) * 28
            ' The 28-pixel row height must match the 28 used to position the overlay boxes in
            ' DGV_KeyPress.
            .RowTemplate.Height = 28

        End With

        ' The connection is opened before Try and closed in Finally, so it is released even when
        ' Fill throws.
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = CompanyModule.connectionString
        cn.Open()
        Try
        Dim sq As String = String.Empty
        ' Rates with no item code or a negative edisc1 are left out. Ordering by billname and then
        ' srno keeps all the quantity rows of one item together.
        sq = "select r.srno,r.DateFrom,r.DateTo,r.ratea,r.edisc1,r.mrp,r.prate," _
        & "r.code,i.name,i.billname,i.barcode,i.packing from rate as r,items as i where " _
        & "r.code is not null and i.code=r.code and r.edisc1>=0 order by i.billname,r.srno "

        Dim adp As New OleDb.OleDbDataAdapter(sq, cn)
        dt = New DataTable
        adp.Fill(dt)
        Finally
        cn.Close()
        End Try

        'for serial no.
        dt.Columns.Add("sno")
        ' Numbers the rows 0..n-1 in the same order as the grid rows. The search uses sno as the
        ' grid row index when it jumps to a match.
        Dim c As Integer = 0
        For Each row As DataRow In dt.Rows
            row.Item("sno") = c
            c = c + 1
        Next
        ' Both branches end with one blank row at the bottom; it is added before binding when the
        ' table is empty and after binding otherwise. That row has a null srno, which is how
        ' DGV_KeyDown tells "add new" apart from "edit existing".
        If dt.Rows.Count = 0 Then
            dt.Rows.Add()
            DGV.DataSource = dt
            ' Every column is hidden first, and then only the six shown columns are made visible
            ' again below.
            For i As Integer = 0 To DGV.ColumnCount - 1
                DGV.Columns(i).Visible = False
            Next
        Else
            DGV.DataSource = dt
            dt.Rows.Add()
            For i As Integer = 0 To DGV.ColumnCount - 1
                DGV.Columns(i).Visible = False
            Next
        End If

        DGV.Columns("billname").Visible = True
        DGV.Columns("billname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Column widths are taken from the header labels so that the cells line up under their
        ' headings.
        DGV.Columns("billname").Width = lblItemNameHed.Width
        DGV.Columns("billname").DisplayIndex = 1

        DGV.Columns("datefrom").Visible = True
        DGV.Columns("datefrom").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("datefrom").Width = lblHedDF.Width
        DGV.Columns("datefrom").DisplayIndex = 2
        DGV.Columns("datefrom").DefaultCellStyle.Format = Format(0, "dd-MM-yyyy")

        DGV.Columns("dateto").Visible = True
        DGV.Columns("dateto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("dateto").Width = lblHedDT.Width
        DGV.Columns("dateto").DisplayIndex = 3
        DGV.Columns("dateto").DefaultCellStyle.Format = Format(0, "dd-MM-yyyy")

        DGV.Columns("edisc1").Visible = True
        DGV.Columns("edisc1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("edisc1").Width = lblHedQty.Width
        DGV.Columns("edisc1").DisplayIndex = 4
        ' Builds "0." followed by Setting.Deci zeros; for example, Deci = 2 gives "0.00".
        DGV.Columns("edisc1").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.Deci))

        DGV.Columns("ratea").Visible = True
        DGV.Columns("ratea").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("ratea").Width = lblHedRate.Width
        DGV.Columns("ratea").DisplayIndex = 5
        DGV.Columns("ratea").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.Deci))

        DGV.Columns("prate").Visible = True
        DGV.Columns("prate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("prate").Width = lblHedPRate.Width
        DGV.Columns("prate").DisplayIndex = 6
        DGV.Columns("prate").DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.Deci))

        DGV.Refresh()

        ' The saved row is restored only when it lies strictly between the first row and the blank
        ' last row, and it is scrolled to the fourth visible line. For example, myIndex = 10 puts
        ' row 7 at the top. Any other value lands on the blank row.
        If myIndex > 0 And myIndex < DGV.Rows.Count - 1 Then
            DGV.CurrentCell = DGV.Rows(myIndex).Cells("billname")
            DGV.FirstDisplayedScrollingRowIndex = IIf(myIndex > 3, myIndex - 3, 0)
        Else
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("billname")
        End If

        DGV.Focus()

    End Sub

    ''' <summary>
    ''' Selection colours are shown only while the grid has focus, so the highlight disappears while
    ''' the overlay editors are in use.
    ''' </summary>
    Private Sub DGV_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseSelectedBack
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseSelectedFore
    End Sub

    Private Sub DGV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseBack
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseTextFore
    End Sub


    Private Sub DGV_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown

        ' Escape closes this form and gives control back to the main form.
        If e.KeyCode = Keys.Escape Then
            Me.Close() : loadframe() : mainform.Enabled = True
            mainform.Activate() : mainform.Buttons.Button0.Focus()
        End If

        If e.KeyCode = Keys.Enter Then

            ' A non-null srno marks a saved rate, which is opened for editing. The blank row has a
            ' null srno and starts a new entry instead.
            If Not IsDBNull(DGV("srno", DGV.CurrentRow.Index).Value) Then

                myWork = "update"
                lblItemName.Text = DGV("billname", DGV.CurrentRow.Index).Value
                ' A null date shows as empty text, which Update_Rate then treats as "leave this
                ' date unchanged".
                If Not IsDBNull(DGV("datefrom", DGV.CurrentRow.Index).Value) Then
                    txtDF.Text = Format(DGV("datefrom", DGV.CurrentRow.Index).Value, "dd-MM-yyyy")
                Else
                    txtDF.Text = ""
                End If

                If Not IsDBNull(DGV("dateto", DGV.CurrentRow.Index).Value) Then
                    txtDT.Text = Format(DGV("dateto", DGV.CurrentRow.Index).Value, "dd-MM-yyyy")
                Else
                    txtDT.Text = ""
                End If
                ' Joining the value with an empty string turns a null into text, so Val gives 0
                ' rather than failing.
                txtQty.Text = Val(DGV("edisc1", DGV.CurrentRow.Index).Value & String.Empty)
                txtRate.Text = Format(DGV("ratea", DGV.CurrentRow.Index).Value, "0." & New String("0", Setting.Deci))
                lblPrate.Text = Format(DGV("prate", DGV.CurrentRow.Index).Value, "0." & New String("0", Setting.Deci))

                lblItemName.Visible = True
                txtDF.Visible = True
                txtDT.Visible = True
                txtQty.Visible = True
                txtRate.Visible = True
                lblPrate.Visible = True
                txtDF.Focus()
            Else
                ' On the blank row the editors are reset and the item list form opens in
                ' "QtyWisePriceList" mode. Disabling this form keeps keyboard input on that list.
                txtDF.Text = ""
                txtDT.Text = ""
                txtQty.Text = 0
                txtRate.Text = Format(0, "0." & New String("0", Setting.Deci))

                ShadowForm.Close()
                ShadowForm.Show()

                newItemListForm(ifIndex).meLoadAs = "QtyWisePriceList"
                newItemListForm(ifIndex).myLoadRate = ""
                newItemListForm(ifIndex).Show()
                newItemListForm(ifIndex).AlignMe_TransactionFrom()
                newItemListForm(ifIndex).DGV.Focus()
                newItemListForm(ifIndex).lblSearch.Text = ""
                Me.Enabled = False
            End If
            ' Marks the Enter key as handled so the grid does not move down a row. CurrentRow then
            ' still points at the row the save routines write to.
            e.Handled = True
        End If

        If e.KeyCode = Keys.Home Then
            DGV.Rows(0).Selected = True
            DGV.CurrentCell = DGV.Rows(0).Cells("billname")
        ElseIf e.KeyCode = Keys.End Then
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("billname")
        End If

        ' Delete works only on saved rows and asks for confirmation first. It removes the rate
        ' matching both srno and code, then reloads the grid.
        If e.KeyCode = Keys.Delete Then
            If Not IsDBNull(DGV("srno", DGV.CurrentRow.Index).Value) Then
                reply = MsgBox("Confirm! Delete?", MsgBoxStyle.YesNo)
                If reply = vbYes Then

                    ' Saved before the reload so that Load_QtyWiseRates can reselect a row near
                    ' the one that was deleted.
                    myIndex = DGV.CurrentRow.Index
                    Dim dcnc As New OleDbConnection
                    dcnc.ConnectionString = CompanyModule.connectionString
                    dcnc.Open()
                    Try

                    Dim cmd As New OleDbCommand
                    With cmd
                        .Connection = dcnc
                        .CommandText = "delete from rate where srno=? and code=?"
                        ' OleDb binds ? placeholders by position, not by name, so these parameters
                        ' must be added in the same order as srno and code appear in the SQL.
                        .Parameters.AddWithValue("@srno", DGV("srno", DGV.CurrentRow.Index).Value)
                        .Parameters.AddWithValue("@code", DGV("code", DGV.CurrentRow.Index).Value)
                        .ExecuteNonQuery()
                    End With
                    Finally
                    dcnc.Close()
                    End Try
                    Load_QtyWiseRates()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handles type-ahead search: each printable key extends lblSearch, the first matching row
    ''' becomes current, and any other matches are recoloured.
    ''' </summary>
    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Dim i As Short
        Dim myFound As Object = 0
        JetLoad_KeyPress(KeyAscii, sender, Me)

        ' Every branch below sets the same Top, (current row − first displayed row) × 28 + grid
        ' top, which places the overlay over the current row. For example, current row 12 with row
        ' 9 at the top gives 84 pixels below the grid's top.
        Dim ind As Double = DGV.CurrentRow.Index

        If DGV.Rows.Count > 0 Then
            If DGV.FirstDisplayedScrollingRowIndex > 0 Then
                If ind >= DGV.CurrentRow.Index Then
                    lblItemName.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    lblPrate.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    txtDF.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    txtDT.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    txtQty.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    txtRate.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                End If
            Else
                If ind >= DGV.CurrentRow.Index Then
                    lblItemName.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    lblPrate.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    txtDF.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    txtDT.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    txtQty.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    txtRate.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                ElseIf DGV.CurrentRow.Index >= 1 Then
                    lblItemName.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    lblPrate.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    txtDF.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    txtDT.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    txtQty.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    txtRate.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                Else
                    lblItemName.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    lblPrate.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    txtDF.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    txtDT.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    txtQty.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                    txtRate.Top = (((ind - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top)
                End If
            End If
        End If

        ' Ctrl+P (16), Enter and Escape codes skip the search. Backspace (8) removes the last
        ' search character.
        If Not (KeyAscii = 16 Or KeyAscii = 13 Or KeyAscii = 27) Then

            ' Backspace shortens the search text by one character; it does nothing when the text
            ' is already empty.
            If KeyAscii = 8 Then
                i = Len(lblSearch.Text)
                If i > 0 Then
                    lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, i - 1)
                End If
            Else
                ' % and [ stay out: the item filter below reads them as LIKE pattern characters.
                If Not (KeyAscii = 27 Or KeyAscii = 13 Or
                        KeyAscii = 37 Or KeyAscii = 18 Or KeyAscii = 91) Then
                    lblSearch.Text = UCase(lblSearch.Text & Chr(KeyAscii))
                End If
            End If

            ' Resets every row to the normal colour before highlighting again. Tables of 10000
            ' rows or more skip both this reset and the match highlighting below.
            If dt.Rows.Count < 10000 Then
                For X As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(X).DefaultCellStyle.ForeColor = colorMybaseTextFore
                Next
            End If

            If Not (KeyAscii = 27 Or KeyAscii = 13 Or
                    KeyAscii = 37 Or KeyAscii = 18 Or KeyAscii = 91) Then

                Dim YY As Integer = Len(Trim(lblSearch.Text))
                Dim strFind As String = String.Empty

                ' Mode "A" does a contains match with LIKE '%text%'. Quotes are doubled and [, ],
                ' * and % are wrapped in brackets so they match literally. With Setting.Itmcode =
                ' "A", name and billname are searched together.
                If uset_ItemIndex = "A" Then
                    If YY > 0 Then
                        If Setting.Itmcode = "A" Then
                            strFind = "(name+''+billname) like '%" & System.Text.RegularExpressions.Regex.Replace(Replace(Me.lblSearch.Text, "'", "''"), "[\[\]*%]", "[$0]") & "%' "
                        Else
                            strFind = "billname like '%" & System.Text.RegularExpressions.Regex.Replace(Replace(Me.lblSearch.Text, "'", "''"), "[\[\]*%]", "[$0]") & "%' "
                        End If
                    Else
                        ' Reached only when the trimmed search text is empty, so this is an
                        ' equality test on the index column.
                        strFind = "(" & myIndexOn & ")=" & "'" & lblSearch.Text & "' "
                    End If
                Else
                    ' Other modes do a prefix match on the first YY characters. For example, "SOA"
                    ' gives SUBSTRING(billname,1,3)='SOA'. Empty text compares the first character
                    ' with a single space.
                    strFind = "SUBSTRING(" & myIndexOn & ",1," & IIf(YY > 0, YY, 1) & ")=" & "'" & IIf(YY > 0, Replace(lblSearch.Text, "'", "''"), " ") & "' "
                End If

                ' Matches come back in dt order. The first match becomes the current row and is
                ' scrolled to the fourth line, and its sno gives the grid row to use.
                Dim sql As DataRow() = dt.Select(strFind)
                For Each row As DataRow In sql
                    If myFound = 0 Then
                        DGV.Rows(row.Item("sno")).Selected = True
                        DGV.CurrentCell = DGV.Rows(row.Item("sno")).Cells("billname")
                        DGV.FirstDisplayedScrollingRowIndex = IIf(row.Item("sno") > 3, row.Item("sno") - 3, 0)
                        myFound = 1
                        ' On tables over 10000 rows the loop stops at the first match, so no other
                        ' rows are highlighted.
                        If dt.Rows.Count > 10000 Then Exit For
                    End If
                    If YY > 0 And dt.Rows.Count < 10000 Then
                        DGV.Rows(row.Item("sno")).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                    End If
                Next

                ' When nothing matches, the last character typed is removed, so the search text
                ' always stays on something that was found.
                If myFound <> 1 And YY > 0 Then
                    MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                    i = Len(lblSearch.Text)
                    If i > 0 Then
                        lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, i - 1)
                    End If
                End If
            End If

            ' Setting KeyAscii to 0 makes the handler mark the key as handled, so the grid does
            ' not act on the typed character. Enter, Escape and Ctrl+P never reach this line.
            KeyAscii = 0

        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' One handler serves all four editor boxes and highlights whichever box gains focus.
    ''' </summary>
    Private Sub txtDF_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtDF.Enter, txtDT.Enter, txtRate.Enter, txtQty.Enter
        sender.BackColor = colorMybaseSelectedBack
        sender.ForeColor = colorMybaseSelectedFore
    End Sub

    Private Sub txtDF_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtDF.Leave, txtDT.Leave, txtRate.Leave, txtQty.Leave
        sender.BackColor = colorMybaseBack
        sender.ForeColor = colorMybaseTextFore
    End Sub

    ''' <summary>
    ''' Escape in any editor box hides the overlay without saving; myWork keeps its value.
    ''' </summary>
    Private Sub txtDF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txtDF.KeyPress, txtDT.KeyPress, txtRate.KeyPress, txtQty.KeyPress
        If Asc(e.KeyChar) = 27 Then
            lblItemName.Visible = False
            txtDF.Visible = False
            txtDT.Visible = False
            txtQty.Visible = False
            txtRate.Visible = False
            lblPrate.Visible = False
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves the cursor in a fixed order: date from, then date to, then quantity, then rate.
    ''' </summary>
    Private Sub txtDF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDF.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDT.Focus()
        End If
    End Sub

    Private Sub txtDT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDT.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtQty.Focus()
        End If
    End Sub

    Private Sub txtQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtRate.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Enter in the rate box is the only place a save happens. It hides the overlay and then
    ''' inserts or updates according to myWork.
    ''' </summary>
    Private Sub txtRate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRate.KeyDown
        If e.KeyCode = Keys.Enter Then

            lblItemName.Visible = False : txtDF.Visible = False
            txtDT.Visible = False : txtQty.Visible = False
            txtRate.Visible = False

            lblPrate.Visible = False

            If myWork = "insert" Then
                Insert_Rate()
            ElseIf myWork = "update" Then
                Update_Rate()
            End If


            DGV.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Shows the overlay for a new entry using the public item fields and sets insert mode. The
    ''' dates and quantity keep the values reset by the blank-row branch of DGV_KeyDown.
    ''' </summary>
    Public Sub updateRateList_panelRates()

        lblItemName.Visible = True
        txtDF.Visible = True
        txtDT.Visible = True
        txtQty.Visible = True
        txtRate.Visible = True

        lblPrate.Visible = True

        lblItemName.Text = myItemName
        lblPrate.Text = Format(myItemPrate, "0." & New String("0", Setting.Deci))
        txtRate.Text = Format(myItemRate, "0." & New String("0", Setting.Deci))
        txtDF.Focus()

        myWork = "insert"

    End Sub

    ''' <summary>
    ''' Updates the rate and quantity of the current row's srno, and writes any valid dates as well.
    ''' The grid cells are changed in place, without a reload.
    ''' </summary>
    Public Sub Update_Rate()

        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = CompanyModule.connectionString
        cn.Open()
        Try

        Dim cmd As New OleDbCommand

        With cmd
            .Connection = cn
            ' There are four cases: both dates, date from only, date to only, or neither. A date
            ' that is blank, equal to "-  -" after trimming, or not a valid date keeps its stored
            ' value.
            If Trim(txtDF.Text) <> "-  -" And Trim(txtDT.Text) <> "-  -" And IsDate(txtDF.Text) And IsDate(txtDT.Text) Then
                DGV("datefrom", DGV.CurrentRow.Index).Value = Me.txtDF.Text
                DGV("dateto", DGV.CurrentRow.Index).Value = Me.txtDT.Text
                ' OleDb binds these @ names by position. The dates are added inside each branch
                ' before ratea and edisc1 are added after it, which matches their order in every
                ' SQL string.
                .CommandText = "update rate set datefrom=@datefrom,dateto=@dateto,ratea=@ratea,edisc1=@edisc1" _
                & " where srno=" & Val(DGV("srno", DGV.CurrentRow.Index).Value)
                .Parameters.AddWithValue("@datefrom", Convert.ToDateTime(txtDF.Text))
                .Parameters.AddWithValue("@dateto", Convert.ToDateTime(txtDT.Text))
            ElseIf Trim(txtDF.Text) <> "-  -" And IsDate(txtDF.Text) Then
                DGV("datefrom", DGV.CurrentRow.Index).Value = Me.txtDF.Text
                .CommandText = "update rate set datefrom=@datefrom,ratea=@ratea,edisc1=@edisc1" _
                & " where srno=" & Val(DGV("srno", DGV.CurrentRow.Index).Value)
                .Parameters.AddWithValue("@datefrom", Convert.ToDateTime(txtDF.Text))
            ElseIf Trim(txtDT.Text) <> "-  -" And IsDate(txtDT.Text) Then
                DGV("dateto", DGV.CurrentRow.Index).Value = Me.txtDT.Text
                .CommandText = "update rate set dateto=@dateto,ratea=@ratea,edisc1=@edisc1" _
                & " where srno=" & Val(DGV("srno", DGV.CurrentRow.Index).Value)
                .Parameters.AddWithValue("@dateto", Convert.ToDateTime(txtDT.Text))
            Else
                .CommandText = "update rate set ratea=@ratea,edisc1=@edisc1" _
                & " where srno=" & Val(DGV("srno", DGV.CurrentRow.Index).Value)
            End If

            ' Val turns text that is not a number into 0, and both the grid and the database
            ' receive that value.
            DGV("ratea", DGV.CurrentRow.Index).Value = Format(Val(txtRate.Text), "0." & New String("0", Setting.Deci))
            DGV("edisc1", DGV.CurrentRow.Index).Value = Me.txtQty.Text
            .Parameters.AddWithValue("@ratea", Val(txtRate.Text))
            .Parameters.AddWithValue("@edisc1", Val(txtQty.Text))
            .ExecuteNonQuery()
        End With
        Finally
        cn.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Adds a new rate for myItemCode. Its srno is one more than the highest srno already in the
    ''' table, or 1 when the table is empty; for example, a highest srno of 57 gives 58.
    ''' </summary>
    Public Sub Insert_Rate()

        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = CompanyModule.connectionString
        cn.Open()
        Try

        Dim mySrNoQty As Double = 1
        Dim stSrNoQty As String = "select top 1 srno from rate order by srno desc"

        Dim oSqlSrNoQty As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(stSrNoQty, cn)
        Dim oDsSrNoQty As DataSet = New DataSet()
        oSqlSrNoQty.Fill(oDsSrNoQty, "rate")
        If oDsSrNoQty.Tables("rate").Rows.Count > 0 Then
            mySrNoQty = Val(oDsSrNoQty.Tables("rate").Rows(0)("srno").ToString) + 1
        End If
        Dim cmd As New OleDbCommand
        With cmd
            .Connection = cn


            ' Uses the same four date cases as Update_Rate. Each column list is written in the
            ' order its parameters are added: dates first, then ratea, edisc1, srno and code.
            If Trim(txtDF.Text) <> "-  -" And Trim(txtDT.Text) <> "-  -" And IsDate(txtDF.Text) And IsDate(txtDT.Text) Then
                DGV("datefrom", DGV.CurrentRow.Index).Value = Me.txtDF.Text

                .CommandText = "insert into rate(datefrom,dateto,ratea,edisc1,srno,code)" _
                 & " values(?,?,?,?,?,?)"
                .Parameters.AddWithValue("@datefrom", Convert.ToDateTime(txtDF.Text))
                .Parameters.AddWithValue("@dateto", Convert.ToDateTime(txtDT.Text))

            ElseIf Trim(txtDF.Text) <> "-  -" And IsDate(txtDF.Text) Then

                DGV("datefrom", DGV.CurrentRow.Index).Value = Me.txtDF.Text

                .CommandText = "insert into rate(datefrom,ratea,edisc1,srno,code)" _
                & " values(?,?,?,?,?)"
                .Parameters.AddWithValue("@datefrom", Convert.ToDateTime(txtDF.Text))

            ElseIf Trim(txtDT.Text) <> "-  -" And IsDate(txtDT.Text) Then

                DGV("dateto", DGV.CurrentRow.Index).Value = Me.txtDT.Text

                .CommandText = "insert into rate(dateto,ratea,edisc1,srno,code)" _
                & " values(?,?,?,?,?)"
                .Parameters.AddWithValue("@dateto", Convert.ToDateTime(txtDT.Text))
            Else
                .CommandText = "insert into rate(ratea,edisc1,srno,code) values(?,?,?,?)"
            End If


            ' These writes fill in the blank row for now; the reload at the end rebuilds the whole
            ' grid from the table.
            DGV("billname", DGV.CurrentRow.Index).Value = myItemName
            DGV("prate", DGV.CurrentRow.Index).Value = myItemPrate
            DGV("ratea", DGV.CurrentRow.Index).Value = Format(Val(txtRate.Text), "0." & New String("0", Setting.Deci))
            DGV("edisc1", DGV.CurrentRow.Index).Value = Me.txtQty.Text
            .Parameters.AddWithValue("@ratea", Val(txtRate.Text))
            .Parameters.AddWithValue("@edisc1", Val(txtQty.Text))
            .Parameters.AddWithValue("@srno", Val(mySrNoQty))
            .Parameters.AddWithValue("@code", myItemCode)
            .ExecuteNonQuery()
        End With
        Finally
        cn.Close()
        End Try
        ' Reloading appends a fresh blank row and assigns sno values that include the new entry.
        Load_QtyWiseRates()
    End Sub

End Class
