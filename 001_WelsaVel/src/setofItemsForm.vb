' Keeps formula lines as rows of the rate table and lets the user list, add, edit and delete them
' from a grid. Load_FormulaList reads the lines with their item names, sorts them by formula
' number and line order, and adds a blank row. Enter on the blank row opens the shared item
' picker, which fills the public my* fields and calls updateRateList_panelRates. Enter on a filled
' row opens the same editor for that line. Show_Editor lays text boxes over the current grid row,
' Save_Line inserts or updates according to myWork, and the list is then reloaded with myIndex
' reselected.
Imports System.Data.OleDb

''' <summary>
''' Formula (set of items) master: the rate rows of [type] 'F', one per item of a formula, with the
''' formula number in rcode, the line order in srno and the quantity in edisc1. The transaction entry
''' fills a bill from them by formula number (transactionform Fill_Formula). Opened from the Rates
''' menu (mainform) and with F6 from the transaction entry (meLoadFromForm names the opener).
''' </summary>
Public Class setofItemsForm

    ''' <summary>
    ''' When Escape closes the form, "transactionform" hands focus back to the open transaction
    ''' entry; any other value returns to the main form.
    ''' </summary>
    Public meLoadFromForm As String = String.Empty
    ''' <summary>
    ''' The picker sets myItemCode, myItemName, myItemRate and myItemPrate before its callback;
    ''' editing a line resets only myItemCode, from the grid.
    ''' </summary>
    Public myItemCode As Double
    Public myItemName As String
    Public myItemRate As Double
    Public myItemPrate As Double

    ''' <summary>
    ''' "insert" or "update", set by whichever path opened the editor; with any other value
    ''' Save_Line writes nothing but still reloads.
    ''' </summary>
    Private myWork As String = String.Empty
    Private dt As DataTable
    ''' <summary>
    ''' Grid row to reselect after a reload. 0 counts as no row, so after saving the first row the
    ''' cursor goes to the blank last row.
    ''' </summary>
    Private myIndex As Integer

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub setofItemsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A slot of the shared item-list array serves as this form's item picker.
        ifIndex = ifIndex + 1
        ' The picker made here is closed, and its slot freed, in FormClosed, so the two handlers
        ' must stay paired.
        newItemListForm(ifIndex) = New itemform
        Load_Color_From_ColorMenu(ColorMenu.Window10)
        Me.BackColor = ColorFormBack
        For Each c As Control In Me.Controls
            c.ForeColor = ColorLableFore
        Next
        txtFormulaNo.BackColor = ColorSelectedBack : txtFormulaNo.ForeColor = ColorSelectedFore
        txtQty.BackColor = ColorSelectedBack : txtQty.ForeColor = ColorSelectedFore
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
    End Sub

    Private Sub setofItemsForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        newItemListForm(ifIndex).Close()
        ifIndex = ifIndex - 1
    End Sub

    ''' <summary>Lists every formula line by formula number and line order, with a blank last row for a new line.</summary>
    Public Sub Load_FormulaList()
        FormatDataGridView(DGV, StyleGrid.Regular, ColorFormBack, "Courier New", ColorTextFore, ColorSelectedBack, ColorSelectedFore, 2)
        DGV.RowTemplate.Height = 28
        Dim cn As New OleDbConnection(CompanyModule.connectionString)
        cn.Open()
        Dim da As New OleDbDataAdapter("select r.rcode,r.srno,r.code,r.edisc1,r.ratea,i.billname from rate as r,items as i where r.[type]='F' and i.code=r.code", cn)
        dt = New DataTable
        da.Fill(dt)
        cn.Close()
        ' rcode is text: the number column sorts 2 before 10.
        dt.Columns.Add("fno", GetType(Double))
        For Each r As DataRow In dt.Rows
            r("fno") = Val(r("rcode") & String.Empty)
        Next
        ' The empty filter keeps every row, and ToTable makes a sorted copy. Example: rcode values
        ' "10" and "2" become fno 10 and 2, so formula 2 lists first.
        Dim sorted As DataTable = New DataView(dt, "", "fno,srno", DataViewRowState.CurrentRows).ToTable()
        ' The added row has a DBNull srno, which the key handler treats as the new-line row.
        sorted.Rows.Add()
        dt = sorted
        DGV.DataSource = dt
        For Each col As DataGridViewColumn In DGV.Columns
            col.Visible = False
        Next
        Show_Column("fno", lblHedFormulaNo, DataGridViewContentAlignment.MiddleLeft, "0")
        Show_Column("billname", lblHedItemName, DataGridViewContentAlignment.MiddleLeft, "")
        Show_Column("edisc1", lblHedQty, DataGridViewContentAlignment.MiddleRight, "0." & New String("0", Setting.DeciStock))
        Show_Column("ratea", lblHedRate, DataGridViewContentAlignment.MiddleRight, "0." & New String("0", Setting.Deci))
        If myIndex > 0 And myIndex < DGV.Rows.Count Then
            DGV.CurrentCell = DGV.Rows(myIndex).Cells("billname")
        Else
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("billname")
        End If
        DGV.Focus()
    End Sub

    Private Sub Show_Column(name As String, head As Label, align As DataGridViewContentAlignment, fmt As String)
        With DGV.Columns(name)
            .Visible = True
            .Width = head.Width
            ' Each shown column goes after those already visible, so the display order follows the
            ' call order: number, name, quantity, rate.
            .DisplayIndex = DGV.Columns.Cast(Of DataGridViewColumn).Count(Function(c) c.Visible) - 1
            .DefaultCellStyle.Alignment = align
            .DefaultCellStyle.Format = fmt
        End With
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If DGV.CurrentRow Is Nothing Then Return
        Dim i As Integer = DGV.CurrentRow.Index
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            Me.Close()
            If meLoadFromForm = "transactionform" Then
                newTranForm(TFindex).Enabled = True
                newTranForm(TFindex).DGV.Focus()
            Else
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If
        ElseIf e.KeyCode = Keys.Enter Then
            e.Handled = True
            myIndex = i
            ' Only the blank last row has no srno.
            If IsDBNull(DGV("srno", i).Value) Then
                ' The blank last row: pick the item first; the picker calls updateRateList_panelRates.
                ShadowForm.Close()
                ShadowForm.Show()
                newItemListForm(ifIndex).meLoadAs = "setofItemsForm"
                newItemListForm(ifIndex).myLoadRate = ""
                newItemListForm(ifIndex).Show()
                newItemListForm(ifIndex).AlignMe_TransactionFrom()
                newItemListForm(ifIndex).DGV.Focus()
                newItemListForm(ifIndex).lblSearch.Text = ""
                ' The form stays disabled until the picker returns.
                Me.Enabled = False
            Else
                myWork = "update"
                myItemCode = Val(DGV("code", i).Value & String.Empty)
                Show_Editor(Val(DGV("rcode", i).Value & String.Empty), DGV("billname", i).Value & String.Empty,
                            Val(DGV("edisc1", i).Value & String.Empty), Val(DGV("ratea", i).Value & String.Empty))
            End If
        ElseIf e.KeyCode = Keys.Delete AndAlso Not IsDBNull(DGV("srno", i).Value) Then
            e.Handled = True
            If MsgBox("Confirm! Delete?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                myIndex = i
                ' A line is found by srno together with item code, and the same pair is used by
                ' the update.
                Execute("delete from rate where [type]='F' and srno=? and code=?", DGV("srno", i).Value, DGV("code", i).Value)
                Load_FormulaList()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called by the item picker with myItemCode, myItemName, myItemRate and myItemPrate set: opens
    ''' the editor for a new line, under the formula number of the line above (1 for the first).
    ''' </summary>
    Public Sub updateRateList_panelRates()
        myWork = "insert"
        Dim fno As Double = 1
        ' Rows.Count - 2 is the last real line above the blank row. Example: if the last line
        ' belongs to formula 3, the new line starts as formula 3. With only the blank row, the
        ' count is 1 and fno stays 1.
        If DGV.Rows.Count > 1 Then fno = Val(DGV("fno", DGV.Rows.Count - 2).Value & String.Empty)
        ' A new line starts with quantity 1 and the item's rate.
        Show_Editor(fno, myItemName, 1, myItemRate)
    End Sub

    Private Sub Show_Editor(fno As Double, itemName As String, qty As Double, rate As Double)
        ' The editor sits over the current row's screen position. Example: row 7 with row 5 first
        ' on screen and height 28 gives DGV.Top + 56. Math.Max turns the -1 given when no row is
        ' shown into 0.
        Dim top As Integer = DGV.Top + (DGV.CurrentRow.Index - Math.Max(DGV.FirstDisplayedScrollingRowIndex, 0)) * DGV.RowTemplate.Height
        For Each c As Control In New Control() {txtFormulaNo, lblItemName, txtQty, lblRate}
            c.Top = top
            c.Visible = True
            c.BringToFront()
        Next
        txtFormulaNo.Text = fno
        lblItemName.Text = itemName
        txtQty.Text = Format(qty, "0." & New String("0", Setting.DeciStock))
        lblRate.Text = Format(rate, "0." & New String("0", Setting.Deci))
        ' The grid is disabled while editing, so keys reach only the editor until Hide_Editor.
        DGV.Enabled = False
        txtFormulaNo.Focus()
    End Sub

    Private Sub Hide_Editor()
        txtFormulaNo.Visible = False : lblItemName.Visible = False
        txtQty.Visible = False : lblRate.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub txtFormulaNo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFormulaNo.KeyPress, txtQty.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' Escape drops the edit without saving.
        If KeyAscii = 27 Then
            Hide_Editor()
            e.Handled = True
        ElseIf KeyAscii = 13 Then
            e.Handled = True
            If sender Is txtFormulaNo Then
                ' Enter moves on only from a formula number above 0, and saves only with a
                ' quantity above 0, so a zero quantity is never written.
                If Val(txtFormulaNo.Text) > 0 Then txtQty.Focus()
            ElseIf Val(txtQty.Text) > 0 Then
                Save_Line()
            End If
        ElseIf Not (Char.IsDigit(e.KeyChar) Or KeyAscii = 8 Or (KeyAscii = 46 And sender Is txtQty)) Then
            ' Formula numbers are whole numbers; quantities may carry decimals.
            e.Handled = True
        End If
    End Sub

    Private Sub Save_Line()
        If myWork = "insert" Then
            Dim cn As New OleDbConnection(CompanyModule.connectionString)
            cn.Open()
            ' The next srno is the highest of the rate table plus one, as the other rate lists number it.
            Dim srno As Double = 1
            Dim cm As New OleDbCommand("select top 1 srno from rate order by srno desc", cn)
            Dim o As Object = cm.ExecuteScalar()
            ' An empty rate table leaves srno at 1.
            If o IsNot Nothing AndAlso Not IsDBNull(o) Then srno = Val(o.ToString) + 1
            cn.Close()
            ' The formula number is stored as Val's text. Example: "012" is stored as "12", which
            ' keeps the numeric sort of the list consistent.
            Execute("insert into rate([type],rcode,srno,code,billname,edisc1,ratea,prate) values(?,?,?,?,?,?,?,?)",
                    "F", Val(txtFormulaNo.Text).ToString, srno, myItemCode, myItemName, Val(txtQty.Text), myItemRate, myItemPrate)
        ElseIf myWork = "update" Then
            ' An update changes only the formula number and quantity; the item and rate stay as
            ' stored.
            Execute("update rate set rcode=?,edisc1=? where [type]='F' and srno=? and code=?",
                    Val(txtFormulaNo.Text).ToString, Val(txtQty.Text), DGV("srno", myIndex).Value, DGV("code", myIndex).Value)
        End If
        Hide_Editor()
        ' The reload rebuilds the grid and reselects the row at myIndex.
        Load_FormulaList()
    End Sub

    Private Sub Execute(sql As String, ParamArray values() As Object)
        Dim cn As New OleDbConnection(CompanyModule.connectionString)
        cn.Open()
        Dim cm As New OleDbCommand(sql, cn)
        For i As Integer = 0 To values.Length - 1
            ' OleDb binds parameters by position, so the parameter names do not matter, but the
            ' values must come in the order of the ? marks.
            cm.Parameters.AddWithValue("@p" & i, values(i))
        Next
        cm.ExecuteNonQuery()
        cn.Close()
    End Sub

End Class
