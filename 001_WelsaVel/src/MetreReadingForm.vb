' Records a day's pump metre readings and turns them into a cash sale invoice. Entering a date
' loads every metre from metremst, with the previous entry's closing reading as the opening. The
' bottom grid compares the quantity sold per item with the quantity already billed in dis. Saving
' writes one redpetrol row per metre under a new entry number and voucher. CreateBill then puts
' any positive difference on an invoice through a transactionform and writes the invoice number
' back to those rows. Load must run before LoadMetres, because it sets lblEntryNo and
' myLastVoucher, and AddReading must run before CreateBill, because it sets myVoucher.
Imports System.Data.OleDb

Public Class MetreReadingForm
    ''' <summary>
    ''' Public so code outside this class can set it. AddMetre and UpdateMetre store it as the
    ''' metre's item code, F3 fills it from the grid, and it is reset to 0 after each metre is
    ''' added.
    ''' </summary>
    Public myNewItemCode As Double
    ''' <summary>
    ''' Voucher of the latest redpetrol entry. LoadMetres counts only dis rows with a voucher above
    ''' this as already billed. AddReading moves it to the voucher just saved, so a reload counts
    ''' only bills made after that save.
    ''' </summary>
    Dim myLastVoucher As Double
    ''' <summary>
    ''' Either "add" or "update". It decides whether btnOkMetre inserts or updates a metre, and
    ''' where focus goes when the metre popup is cancelled.
    ''' </summary>
    Dim mtrTask As String = String.Empty
    ''' <summary>
    ''' Id of the metre opened with F3. UpdateMetre uses it in its where clause.
    ''' </summary>
    Dim myMtrId As Double = 0
    ''' <summary>
    ''' Set by GetVoucherNo in AddReading and stored on every redpetrol row of that entry.
    ''' CreateBill uses it as the invoice's voucher and to find those rows again.
    ''' </summary>
    Public myVoucher As Double = 0
    ''' <summary>
    ''' Holds the transaction number read from the invoice form in CreateBill. It is written into
    ''' redpetrol.r and passed to deleteOldTransaction when modifying.
    ''' </summary>
    Public myInvoice As String = String.Empty
    ''' <summary>
    ''' When this equals "modify", CreateBill deletes the old transaction for myVoucher and
    ''' myInvoice before building a new one.
    ''' </summary>
    Public meAsNewModify As String = String.Empty

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    ''' <summary>
    ''' Rebuilds the columns of both grids. Each visible DGV column takes its width from the header
    ''' label above it, so the grid lines up with the labels placed in Load. Only cls and test can
    ''' be edited. Column order matters: cls is index 3, which DGV_CellEndEdit checks.
    ''' </summary>
    Public Sub DGV_Columns()
        DGV.Columns.Clear()
        DGV.Columns.Add("mname", "")
        DGV.Columns("mname").Width = lblMachine.Width
        DGV.Columns("mname").ReadOnly = True
        DGV.Columns("mname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns.Add("lname", "")
        DGV.Columns("lname").Width = lblItemName.Width
        DGV.Columns("lname").ReadOnly = True
        DGV.Columns.Add("opn", "")
        DGV.Columns("opn").Width = lblStart.Width
        DGV.Columns("opn").ReadOnly = True
        DGV.Columns("opn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns.Add("cls", "")
        DGV.Columns("cls").Width = lblEnd.Width
        DGV.Columns("cls").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns.Add("disp", "")
        DGV.Columns("disp").Width = lblDispensed.Width
        DGV.Columns("disp").ReadOnly = True
        DGV.Columns("disp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns.Add("test", "")
        DGV.Columns("test").Width = lblTesting.Width
        DGV.Columns("test").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' These hidden columns carry the item code, rate, metre id and master opening reading.
        ' AddReading saves them and F3 editing reads them back.
        DGV.Columns.Add("code", "")
        DGV.Columns("code").Visible = False
        DGV.Columns.Add("rate", "")
        DGV.Columns("rate").Visible = False
        DGV.Columns.Add("mid", "")
        DGV.Columns("mid").Visible = False
        DGV.Columns.Add("opred", "")
        DGV.Columns("opred").Visible = False


        ' The summary grid has one row per item, then a Totals row whose hidden code is empty.
        DGV2.Columns.Clear()
        DGV2.Columns.Add("lname", "Product")
        DGV2.Columns("lname").Width = 100
        DGV2.Columns("lname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV2.Columns.Add("disp", "Dispend")
        DGV2.Columns("disp").Width = 120
        DGV2.Columns("disp").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV2.Columns("disp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV2.Columns.Add("test", "Testing")
        DGV2.Columns("test").Width = 100
        DGV2.Columns("test").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV2.Columns("test").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV2.Columns.Add("sale", "Sale")
        DGV2.Columns("sale").Width = 120
        DGV2.Columns("sale").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV2.Columns("sale").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV2.Columns.Add("rate", "Rate")
        DGV2.Columns("rate").Width = 100
        DGV2.Columns("rate").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV2.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV2.Columns.Add("amt", "Amount")
        DGV2.Columns("amt").Width = 120
        DGV2.Columns("amt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV2.Columns("amt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV2.Columns.Add("bill", "Billed")
        DGV2.Columns("bill").Width = 120
        DGV2.Columns("bill").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV2.Columns("bill").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV2.Columns("bill").DefaultCellStyle.ForeColor = Color.ForestGreen
        DGV2.Columns.Add("diff", "Differece Qty")
        DGV2.Columns("diff").Width = 100
        DGV2.Columns("diff").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV2.Columns("diff").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV2.Columns("diff").DefaultCellStyle.ForeColor = Color.Magenta
        ' The seven other visible columns total 120+100+120+100+120+120+100 = 780, so the product
        ' column takes whatever width is left. This overrides the 100 set earlier.
        DGV2.Columns("lname").Width = Me.Width - 780
        DGV2.ColumnHeadersVisible = True
        ' An empty code in this column marks the Totals row, both in DGV_CellEndEdit and in
        ' CreateBill.
        DGV2.Columns.Add("code", "")
        DGV2.Columns("code").Visible = False
    End Sub

    ''' <summary>
    ''' Lays out the panels and labels to fill the form, then sets the starting bill date, the next
    ''' entry number and the last voucher before either grid is used.
    ''' </summary>
    Private Sub MetreReadingForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2
        Me.BackColor = Color.White
        panelHeader.Width = Me.Width
        panelHeader.Left = 0
        panelHeader.Top = lblTitle.Height - 1
        panelHeaderItem.Width = Me.Width
        panelHeaderItem.Left = 0
        panelHeaderItem.Top = panelHeader.Top + panelHeader.Height - 1
        panelFooter.Width = Me.Width
        panelFooter.Left = 0
        panelFooter.Top = Me.Height - panelFooter.Height
        panelItemDetail.Width = Me.Width
        panelItemDetail.Left = 0
        panelItemDetail.Top = panelHeaderItem.Top + panelHeaderItem.Height - 1
        panelItemDetail.Height = panelFooter.Top - panelItemDetail.Top + 1

        'FOR HEADER 
        lblMachine.Left = 0
        lblItemName.Left = lblMachine.Left + lblMachine.Width
        lblTesting.Left = panelItemDetail.Width - lblTesting.Width
        lblDispensed.Left = lblTesting.Left - lblDispensed.Width
        ' The width left after the fixed labels is split evenly between the start and end columns.
        ' For example, 1200 - 100 - 200 - 100 - 100 = 700 gives each of them 350.
        Dim mywd As Double = panelItemDetail.Width - lblMachine.Width - lblItemName.Width - lblTesting.Width - lblDispensed.Width
        lblStart.Width = mywd / 2
        lblEnd.Width = mywd / 2
        lblStart.Left = lblItemName.Left + lblItemName.Width
        lblEnd.Left = lblStart.Left + lblStart.Width

        'Below giving setting of a Header panels
        panelProductName.Top = panelHeaderItem.Top
        panelStart.Top = panelHeaderItem.Top
        panelEnd.Top = panelHeaderItem.Top
        panelDispend.Top = panelHeaderItem.Top
        panelTesting.Top = panelHeaderItem.Top

        panelProductName.Height = panelFooter.Top - panelProductName.Top
        panelStart.Height = panelProductName.Height
        panelEnd.Height = panelProductName.Height
        panelDispend.Height = panelProductName.Height
        panelTesting.Height = panelProductName.Height

        panelProductName.Left = lblItemName.Left
        panelStart.Left = lblStart.Left
        panelEnd.Left = lblEnd.Left
        panelDispend.Left = lblDispensed.Left
        panelTesting.Left = lblTesting.Left
        'To Add metre

        panelAddMetre.Left = (Me.Width - panelAddMetre.Width) / 2
        panelAddMetre.Top = (Me.Height - panelAddMetre.Height) / 2
        panelAddMetre.Visible = False
        panelShadow.Left = (Me.Width - panelShadow.Width) / 2
        panelShadow.Top = (Me.Height - panelShadow.Height) / 2
        panelShadow.Visible = False

        panelSave.Left = (Me.Width - panelSave.Width) / 2
        panelSave.Top = (Me.Height - panelSave.Height) / 2
        panelSave.Visible = False
        Dim mycn1 As New OleDbConnection
        mycn1.ConnectionString = connectionString
        Dim mycmd1 As New OleDbCommand
        Dim da1 As New OleDbDataAdapter
        Dim dt1 As DataTable
        ' When the setting is "M", the last stored entry date from eDates is used if it parses as
        ' a date. In every other case, including an error, today's date is used.
        If setupmodule.Setting.BillEntryDateAutoManual = "M" Then
            Try


                mycmd1 = New OleDbCommand
                mycmd1.Connection = mycn1
                mycmd1.CommandText = "select * from eDates where efrom='entryDate' "
                da1 = New OleDbDataAdapter(mycmd1)
                dt1 = New DataTable
                mycn1.Open()
                da1.Fill(dt1)
                mycn1.Close()
                If dt1.Rows.Count > 0 Then
                    If IsDate(dt1.Rows(0).Item("edt")) Then
                        Dim f1currentdate As Date = Convert.ToDateTime(dt1.Rows(0).Item("edt"))
                        ' The date is clamped to the financial year. For example, a stored date
                        ' after financialyearto shows financialyearto, and one before
                        ' financialyearfrom shows financialyearfrom.
                        txtBillDate.Text = IIf(f1currentdate >= financialyearto, Format(financialyearto, "dd-MM-yyyy"), IIf(f1currentdate <= financialyearfrom, Format(financialyearfrom, "dd-MM-yyyy"), Format(f1currentdate, "dd-MM-yyyy")))
                    Else
                        txtBillDate.Text = IIf(Date.Today >= financialyearto, Format(financialyearto, "dd-MM-yyyy"), IIf(Date.Today <= financialyearfrom, Format(financialyearfrom, "dd-MM-yyyy"), Format(Date.Today, "dd-MM-yyyy")))
                    End If
                Else
                    txtBillDate.Text = IIf(Date.Today >= financialyearto, Format(financialyearto, "dd-MM-yyyy"), IIf(Date.Today <= financialyearfrom, Format(financialyearfrom, "dd-MM-yyyy"), Format(Date.Today, "dd-MM-yyyy")))
                End If
            Catch ex As Exception
                ' Any failure while reading eDates falls back to today's date, clamped in the same
                ' way.
                txtBillDate.Text = IIf(Date.Today >= financialyearto, Format(financialyearto, "dd-MM-yyyy"), IIf(Date.Today <= financialyearfrom, Format(financialyearfrom, "dd-MM-yyyy"), Format(Date.Today, "dd-MM-yyyy")))

            End Try
        Else
            txtBillDate.Text = IIf(Date.Today >= financialyearto, Format(financialyearto, "dd-MM-yyyy"), IIf(Date.Today <= financialyearfrom, Format(financialyearfrom, "dd-MM-yyyy"), Format(Date.Today, "dd-MM-yyyy")))
        End If

        mycmd1 = New OleDbCommand
        mycmd1.Connection = mycn1
        ' The newest redpetrol row gives the next entry number (eno 41 shows "42") and the last
        ' voucher. With no rows the entry number is "1" and myLastVoucher stays 0.
        mycmd1.CommandText = "select top 1 eno,vouch from redpetrol order by eno desc"
        da1 = New OleDbDataAdapter(mycmd1)
        dt1 = New DataTable
        mycn1.Open()
        da1.Fill(dt1)
        mycn1.Close()
        If dt1.Rows.Count > 0 Then
            lblEntryNo.Text = dt1.Rows(0).Item("eno") + 1
            myLastVoucher = dt1.Rows(0).Item("vouch")
        Else
            lblEntryNo.Text = "1"
        End If


        DGV.Left = 0
        DGV.Width = Me.Width
        DGV.Top = 0
        DGV.Height = panelItemDetail.Height
        DGV.BackgroundColor = panelItemDetail.BackColor
        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Arial", Color.Black, Color.Black, Color.White, 2)
        ' Alternate rows are 10 darker on each channel than the form colour. The form was set to
        ' White above, so 255 becomes 245.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        DGV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        DGV.SelectionMode = DataGridViewSelectionMode.CellSelect
        DGV.CellBorderStyle = DataGridViewCellBorderStyle.Single
        DGV.RowTemplate.Height = 25

        DGV2.Left = 0
        DGV2.Width = Me.Width
        DGV2.Top = -1
        DGV2.Height = panelFooter.Height
        DGV2.BackgroundColor = panelItemDetail.BackColor
        FormatDataGridView(DGV2, StyleGrid.Bold, Me.BackColor, "Arial", Color.Black, Me.BackColor, Color.Black, 2)
        DGV2.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        DGV2.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        DGV2.SelectionMode = DataGridViewSelectionMode.CellSelect
        DGV2.CellBorderStyle = DataGridViewCellBorderStyle.Single
        DGV2.RowTemplate.Height = 25
    End Sub
    ''' <summary>
    ''' Escape closes this form and hands control back to the main form. Enter with a valid date
    ''' loads the metres, unless CheckDateWiseEntry reports that an entry for that date already
    ''' exists.
    ''' </summary>
    Private Sub txtBillDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBillDate.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Buttons.Button0.Focus()
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            If IsDate(txtBillDate.Text) = True Then
                If CheckDateWiseEntry() = False Then
                    LoadMetres()
                    DGV.Focus()
                Else
                    WavesMessageBox.Show("Entry on " + txtBillDate.Text + " already done.", "Important Message", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the setting is "D" and redpetrol already has a row for the entered
    ''' date. Under any other setting it returns False, so several entries per date are allowed.
    ''' </summary>
    Function CheckDateWiseEntry() As Boolean
        Dim mydatefound As Boolean = False
        If setupmodule.Setting.MetreReadingDailyOrShifts = "D" Then

            Dim mycn1 As New OleDbConnection
            mycn1.ConnectionString = connectionString
            Dim mycmd1 As New OleDbCommand

            Dim da1 As OleDbDataAdapter
            Dim dt1 As DataTable

            mycmd1 = New OleDbCommand
            mycmd1.Connection = mycn1
            mycmd1.CommandText = "select vouch from redpetrol where edt=? "
            ' OleDb binds parameters by position to the ? marks, so the parameter names do not
            ' matter but the order does. The text has already passed IsDate in the caller.
            mycmd1.Parameters.AddWithValue("@edt", Convert.ToDateTime(txtBillDate.Text))
            da1 = New OleDbDataAdapter(mycmd1)
            dt1 = New DataTable
            mycn1.Open()
            da1.Fill(dt1)
            mycn1.Close()
            If dt1.Rows.Count > 0 Then
                mydatefound = True
            End If
        End If
        Return mydatefound
    End Function
    ''' <summary>
    ''' Fills DGV with every metre and its opening reading. It then fills DGV2 with each of those
    ''' items' quantity already billed on the date, plus a Totals row, and focuses the first closing
    ''' cell.
    ''' </summary>
    Sub LoadMetres()
        Dim mycn1 As New OleDbConnection
        mycn1.ConnectionString = connectionString

        Dim mycmd1 As New OleDbCommand

        Dim da1 As OleDbDataAdapter
        Dim dt1 As DataTable

        mycmd1 = New OleDbCommand
        mycmd1.Connection = mycn1
        ' Left joins keep every metre, including one with no item or no previous reading. The
        ' redpetrol join picks only the previous entry's row, which supplies cl_red as the new
        ' opening.
        mycmd1.CommandText = "select distinct m.metrenm,m.opred,m.id,i.billname,i.code,i.ratea,r.* from (metremst as m left join items as i on i.code=m.itemcode) left join redpetrol as r on (r.metreid=m.id and r.eno=?) order by r.edt desc,m.metrenm"
        ' The previous entry is the label minus one. A label of 42 reads entry 41.
        mycmd1.Parameters.AddWithValue("@eno", Val(lblEntryNo.Text) - 1)
        da1 = New OleDbDataAdapter(mycmd1)
        dt1 = New DataTable
        mycn1.Open()
        da1.Fill(dt1)
        mycn1.Close()

        If dt1.Rows.Count > 0 Then

            ' The list starts with "0" so the IN clause is never empty. Codes 5 and 7 give
            ' "0,5,7". A metre with no item adds 0, because Val of an empty string is 0.
            Dim mycodes As String = "0"
            DGV_Columns()
            For Each dr As DataRow In dt1.Rows

                mycodes = mycodes & "," & Val(dr.Item("code") & "")

                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("code").Value = dr.Item("code")
                    .Cells("mname").Value = dr.Item("metrenm")
                    .Cells("lname").Value = dr.Item("billname")
                    .Cells("mid").Value = dr.Item("id")
                    .Cells("opred").Value = dr.Item("opred")
                    .Cells("rate").Value = dr.Item("ratea")
                    ' A positive previous closing reading becomes the opening. For example, cl_red
                    ' 1520.5 opens at 1520.5. Without one, the metre's master opening reading
                    ' opred is used.
                    If Val(dr.Item("cl_red") & "") > 0 Then
                        .Cells("opn").Value = dr.Item("cl_red")
                    Else
                        .Cells("opn").Value = dr.Item("opred")
                    End If
                    .Cells("cls").Value = "0"
                    .Cells("disp").Value = "0"
                    .Cells("test").Value = "0"
                End With
            Next

            mycmd1 = New OleDbCommand
            mycmd1.Connection = mycn1
            ' For each listed item this sums the dis quantities on the bill date with flag '9', a
            ' voucher above myLastVoucher, and mfritem not DELETE or CANCEL. Grouping by item
            ' gives one row even when several metres share it. The left join keeps items with no
            ' matching rows, whose null sum becomes 0 through Val.
            mycmd1.CommandText = "select i.billname,i.ratea,i.code,sum(d.qty) as qty from items as i left join dis as d on " +
                "(d.code=i.code and d.date=? and d.flag='9' and d.voucher>? and d.mfritem<>'DELETE' and d.mfritem<>'CANCEL') where i.code in(" + mycodes + ") " +
                "group by i.billname,i.ratea,i.code order by i.billname"
            ' Added in the order of the ? marks: the date first, then the voucher bound.
            mycmd1.Parameters.AddWithValue("@edt", Convert.ToDateTime(txtBillDate.Text))
            mycmd1.Parameters.AddWithValue("@voucher", myLastVoucher)
            da1 = New OleDbDataAdapter(mycmd1)
            dt1 = New DataTable
            mycn1.Open()
            da1.Fill(dt1)
            mycn1.Close()

            ' Running sum of the billed quantities, shown in the Totals row.
            Dim total As Double = 0
            If dt1.Rows.Count > 0 Then
                For Each dr As DataRow In dt1.Rows

                    DGV2.Rows.Add()
                    With DGV2.Rows(DGV2.Rows.Count - 1)
                        .Cells("code").Value = dr.Item("code")
                        .Cells("lname").Value = dr.Item("billname")
                        .Cells("disp").Value = "0"
                        .Cells("sale").Value = "0"
                        .Cells("test").Value = "0"
                        .Cells("bill").Value = Val(dr.Item("qty") & "")
                        .Cells("diff").Value = "0"
                        .Cells("rate").Value = dr.Item("ratea")
                        total = total + Val(dr.Item("qty") & "")
                    End With
                Next

                ' The Totals row is added last, so DGV_CellEndEdit has finished every item row
                ' before it reaches this one.
                DGV2.Rows.Add()
                With DGV2.Rows(DGV2.Rows.Count - 1)
                    .Cells("code").Value = ""
                    .Cells("lname").Value = "Totals"
                    .Cells("lname").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Cells("disp").Value = "0"
                    .Cells("sale").Value = "0"
                    .Cells("test").Value = "0"
                    .Cells("bill").Value = total
                    .Cells("diff").Value = "0"
                    .Cells("rate").Value = ""
                    .DefaultCellStyle.ForeColor = Color.Red
                    .Cells("bill").Style.ForeColor = Color.DarkGreen
                    .Cells("diff").Style.ForeColor = Color.DarkMagenta

                End With


            End If
            ' The summary grid is display-only; its values change only through DGV_CellEndEdit.
            DGV2.Enabled = False

        End If
        If DGV.Rows.Count > 0 Then
            DGV.Enabled = True
            ' Editing starts at the first metre's closing reading.
            DGV.CurrentCell = DGV.Rows(0).Cells("cls")
        End If

    End Sub
    ''' <summary>
    ''' Highlights whichever of these buttons has focus. sender is used late-bound, so no cast is
    ''' needed.
    ''' </summary>
    Private Sub btnAddNozel_Enter(sender As Object, e As EventArgs) Handles btnAddNozel.Enter, btnOkMetre.Enter, btnCancelMetre.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnAddNozel_Leave(sender As Object, e As EventArgs) Handles btnAddNozel.Leave, btnOkMetre.Leave, btnCancelMetre.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Black
    End Sub
    ''' <summary>
    ''' Opens the metre popup in add mode with an empty form.
    ''' </summary>
    Private Sub btnAddNozel_Click(sender As Object, e As EventArgs) Handles btnAddNozel.Click
        mtrTask = "add"
        Shadow("meter")
        txtMetre.Focus()
    End Sub

    ''' <summary>
    ''' Closes the popup. After adding, focus returns to the date. After an F3 edit, the metre grid,
    ''' which F3 disabled, is re-enabled.
    ''' </summary>
    Private Sub btnCancelMetre_Click(sender As Object, e As EventArgs) Handles btnCancelMetre.Click
        panelAddMetre.Visible = False
        panelShadow.Visible = False
        panelHeader.Enabled = True
        If mtrTask = "add" Then
            txtBillDate.Focus()
        Else
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Add mode inserts the metre and clears the fields so another can be entered while the popup
    ''' stays open. Update mode saves, closes the popup and empties both grids, so the date must be
    ''' entered again to reload the changed metre.
    ''' </summary>
    Private Sub btnOkMetre_Click(sender As Object, e As EventArgs) Handles btnOkMetre.Click
        If mtrTask = "add" Then
            AddMetre()
            txtMetre.Text = ""
            myNewItemCode = 0
            txtItem.Text = ""
            txtOpening.Text = ""
            txtMetre.Focus()
        Else
            UpdateMetre()
            panelAddMetre.Visible = False
            panelShadow.Visible = False
            panelHeader.Enabled = True
            txtBillDate.Focus()
            DGV.Rows.Clear()
            DGV2.Rows.Clear()
        End If

    End Sub

    Private Sub txtMetre_Enter(sender As Object, e As EventArgs) Handles txtMetre.Enter, txtOpening.Enter, txtItem.Enter, txtBillDate.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtMetre_Leave(sender As Object, e As EventArgs) Handles txtMetre.Leave, txtOpening.Leave, txtItem.Leave, txtBillDate.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Black
    End Sub
    ''' <summary>
    ''' Shared by the metre and opening boxes, but Enter moves on only while the metre name is not
    ''' blank, whichever box has focus.
    ''' </summary>
    Private Sub txtMetre_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMetre.KeyDown, txtOpening.KeyDown
        If e.KeyCode = Keys.Escape Then
            Call btnCancelMetre_Click(btnCancelMetre, New System.EventArgs())
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter And txtMetre.Text.Trim().Length > 0 Then
            SendKeys.Send("{Tab}")
        End If
    End Sub
    ''' <summary>
    ''' Escape cancels and Enter with text moves to the opening reading. Any other key opens a new
    ''' item list form, tagged with this form's name, together with a shadow form behind it.
    ''' </summary>
    Private Sub txtItem_KeyDown(sender As Object, e As KeyEventArgs) Handles txtItem.KeyDown
        If e.KeyCode = Keys.Escape Then
            Call btnCancelMetre_Click(btnCancelMetre, New System.EventArgs())
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter And txtItem.Text.Trim().Length > 0 Then
            txtOpening.Focus()
            Exit Sub
        End If

        ifIndex = ifIndex + 1
        newItemListForm(ifIndex) = New itemform
        newItemListForm(ifIndex).meLoadAs = Me.Name
        IndexShadow = 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newShadowForm(IndexShadow).ShadoAlign(newItemListForm(ifIndex))
        newItemListForm(ifIndex).Show()
        newItemListForm(ifIndex).DGV.Focus()
    End Sub
    ''' <summary>
    ''' The new id is the highest existing id plus one, or 1 for the first metre. A top id of 7
    ''' gives 8. The bill date is stored as the metre's date.
    ''' </summary>
    Sub AddMetre()
        Dim da1 As OleDbDataAdapter
        Dim dt1 As DataTable

        Dim mycn1 As New OleDbConnection
        mycn1.ConnectionString = connectionString

        Dim mycmd1 As New OleDbCommand
        mycmd1 = New OleDbCommand
        mycmd1.Connection = mycn1
        mycmd1.CommandText = "select top 1 id from metremst order by id desc"
        da1 = New OleDbDataAdapter(mycmd1)
        dt1 = New DataTable

        mycn1.Open()
        da1.Fill(dt1)
        mycn1.Close()
        Dim myid As Double = 1
        If dt1.Rows.Count > 0 Then
            myid = dt1.Rows(0).Item("id") + 1
        End If
        mycmd1 = New OleDbCommand
        mycmd1.Connection = mycn1
        mycmd1.CommandText = "insert into metremst(id,edt,metrenm,itemcode,opred) values(?,?,?,?,?)"
        mycmd1.Parameters.AddWithValue("@id", myid)
        mycmd1.Parameters.AddWithValue("@edt", Convert.ToDateTime(txtBillDate.Text))
        mycmd1.Parameters.AddWithValue("@mnm", txtMetre.Text)
        mycmd1.Parameters.AddWithValue("@item", myNewItemCode)
        mycmd1.Parameters.AddWithValue("@opred", txtOpening.Text)
        mycn1.Open()
        mycmd1.ExecuteNonQuery()
        mycn1.Close()
    End Sub
    ''' <summary>
    ''' Parameters follow the ? order: name, item code, opening reading, then id.
    ''' </summary>
    Sub UpdateMetre()
        Dim mycn1 As New OleDbConnection
        mycn1.ConnectionString = connectionString
        Dim mycmd1 As New OleDbCommand
        mycmd1 = New OleDbCommand
        mycmd1.Connection = mycn1
        mycmd1.CommandText = "update metremst set metrenm=?,itemcode=?,opred=? where id=?"
        mycmd1.Parameters.AddWithValue("@mnm", txtMetre.Text)
        mycmd1.Parameters.AddWithValue("@item", myNewItemCode)
        mycmd1.Parameters.AddWithValue("@opred", txtOpening.Text)
        mycmd1.Parameters.AddWithValue("@id", myMtrId)
        mycn1.Open()
        mycmd1.ExecuteNonQuery()
        mycn1.Close()
    End Sub
    ''' <summary>
    ''' Saves one redpetrol row per metre in DGV, all under the same entry number and voucher, while
    ''' the form is disabled behind the wait form.
    ''' </summary>
    Sub AddReading()
        Me.Enabled = False

        WaitShadow.Close()

        pleasewaitform.lblMsg1.Text = "Saving"

        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()

        Dim mycn1 As New OleDbConnection
        mycn1.ConnectionString = connectionString

        Dim mycmd1 As New OleDbCommand

        ' One voucher is fetched for the whole entry. CreateBill later uses it to find these rows.
        myVoucher = GetVoucherNo()

        For Each dr As DataGridViewRow In DGV.Rows
            mycmd1 = New OleDbCommand
            mycmd1.Connection = mycn1
            mycmd1.CommandText = "insert into redpetrol(eno, edt, op_red, sal, test, cl_red, def,r, loc, op_time, cl_time, vouch, op_name, shift, shnm, remark, rate,metreid,itemcode) " +
                                "values(?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?,?)"
            mycmd1.Parameters.AddWithValue("@id", Val(lblEntryNo.Text))
            mycmd1.Parameters.AddWithValue("@edt", Convert.ToDateTime(txtBillDate.Text))
            mycmd1.Parameters.AddWithValue("@op_red", Val(dr.Cells("opn").Value & ""))
            mycmd1.Parameters.AddWithValue("@sal", Val(dr.Cells("disp").Value & ""))
            mycmd1.Parameters.AddWithValue("@test", Val(dr.Cells("test").Value & ""))
            ' A closing reading that is blank or 0 is stored as the opening reading, so the next
            ' entry opens where this one did. For example, opn 1520 with no closing stores cl_red
            ' 1520.
            If Val(dr.Cells("cls").Value & "") > 0 Then
                mycmd1.Parameters.AddWithValue("@cl_red", Val(dr.Cells("cls").Value & ""))
            Else
                mycmd1.Parameters.AddWithValue("@cl_red", Val(dr.Cells("opn").Value & ""))
            End If
            ' Dispensed minus testing. For example, 150 dispensed and 5 tested store 145.
            mycmd1.Parameters.AddWithValue("@def", Val(dr.Cells("disp").Value & "") - Val(dr.Cells("test").Value & ""))
            ' Left empty here. CreateBill later writes the invoice number into r for every row
            ' with this voucher.
            mycmd1.Parameters.AddWithValue("@r", "")
            mycmd1.Parameters.AddWithValue("@loc", "")
            mycmd1.Parameters.AddWithValue("@op_time", "")
            ' The closing time is stored as formatted text of the current time.
            mycmd1.Parameters.AddWithValue("@cl_time", Format(Now, "dd-MM-yyyy h:mm tt"))
            mycmd1.Parameters.AddWithValue("@vouch", myVoucher)
            mycmd1.Parameters.AddWithValue("@op_name", EncryptData(currentuserNAME))
            mycmd1.Parameters.AddWithValue("@shift", 0)
            mycmd1.Parameters.AddWithValue("@shnm", "")
            mycmd1.Parameters.AddWithValue("@remark", "")
            mycmd1.Parameters.AddWithValue("@rate", Val(dr.Cells("rate").Value & ""))
            mycmd1.Parameters.AddWithValue("@metreid", Val(dr.Cells("mid").Value & ""))
            mycmd1.Parameters.AddWithValue("@itemcode", Val(dr.Cells("code").Value & ""))
            mycn1.Open()
            mycmd1.ExecuteNonQuery()
            mycn1.Close()


        Next
        ' The next entry number moves on, and myLastVoucher now bounds the bills that a reload
        ' counts.
        lblEntryNo.Text = Val(lblEntryNo.Text) + 1
        myLastVoucher = myVoucher
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows the named popup with the shadow panel sized to match and offset 10 pixels right and
    ''' down. BringToFront keeps the popup above its shadow.
    ''' </summary>
    Sub Shadow(fr As String)
        If fr = "meter" Then
            panelShadow.Visible = True
            panelShadow.Width = panelAddMetre.Width
            panelShadow.Height = panelAddMetre.Height
            panelShadow.Left = panelAddMetre.Left + 10
            panelShadow.Top = panelAddMetre.Top + 10
            panelAddMetre.Visible = True
            panelAddMetre.BringToFront()
            Exit Sub
        End If
        If fr = "save" Then
            panelShadow.Visible = True
            panelShadow.Width = panelSave.Width
            panelShadow.Height = panelSave.Height
            panelShadow.Left = panelSave.Left + 10
            panelShadow.Top = panelSave.Top + 10
            panelSave.Visible = True
            panelSave.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' The metre grid is disabled while the save panel is showing. btnNotSaveBill enables it again.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        If Asc(e.KeyChar) = 19 Then 'ctl+s

            DGV.Enabled = False
            Shadow("save")
            btnSaveBill.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Escape discards the loaded readings and returns to the date box. F3 opens the current metre
    ''' in the popup for editing.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then

            DGV.Rows.Clear()
            DGV2.Rows.Clear()
            DGV.Enabled = False
            txtBillDate.Enabled = True
            txtBillDate.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.F3 Then
            mtrTask = "update"
            ' The opening shown for editing comes from the hidden master opening reading opred,
            ' not from the opn column, which may hold the previous closing reading.
            myMtrId = DGV.Item("mid", DGV.CurrentRow.Index).Value
            txtMetre.Text = DGV.Item("mname", DGV.CurrentRow.Index).Value
            txtItem.Text = DGV.Item("lname", DGV.CurrentRow.Index).Value & ""
            myNewItemCode = Val(DGV.Item("code", DGV.CurrentRow.Index).Value & "")
            txtOpening.Text = DGV.Item("opred", DGV.CurrentRow.Index).Value
            Shadow("meter")
            txtMetre.Focus()
            DGV.Enabled = False

        End If
    End Sub

    Private Sub DGV_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellEndEdit
        ' Column index 3 is cls in DGV_Columns order, so only a closing-reading edit recomputes
        ' dispensed. For example, opn 1520.5 and cls 1675.25 give 154.75. Edits to testing skip
        ' this step but still refresh the totals below.
        If DGV.CurrentCell.ColumnIndex = "3" Then
            DGV.Item("disp", DGV.CurrentRow.Index).Value = Math.Round((Val(DGV.Item("cls", DGV.CurrentRow.Index).Value & "") - Val(DGV.Item("opn", DGV.CurrentRow.Index).Value & "")), 2)

        End If
        Dim mydisp As Double = 0
        Dim mytest As Double = 0
        Dim tdisp As Double = 0
        Dim ttest As Double = 0
        Dim tsale As Double = 0
        Dim ttot As Double = 0
        Dim troundtot As Double = 0

        ' Each item row adds up dispensed and testing over all metres with its code, because
        ' several metres can share one item. For example, two metres dispensing 100 and 54.75 with
        ' 5 tested give sale 149.75. At rate 100 the amount is 14975, and against 140 billed the
        ' difference is 9.75.
        For Each r As DataGridViewRow In DGV2.Rows
            If r.Cells("code").Value.ToString <> "" Then
                For Each r1 As DataGridViewRow In DGV.Rows
                    If r1.Cells("code").Value & "" = r.Cells("code").Value & "" Then
                        mydisp = mydisp + Val(r1.Cells("disp").Value & "")
                        mytest = mytest + Val(r1.Cells("test").Value & "")

                    End If
                Next
                r.Cells("disp").Value = mydisp
                r.Cells("test").Value = mytest
                r.Cells("sale").Value = mydisp - mytest
                r.Cells("amt").Value = Math.Round(Val(r.Cells("sale").Value & "") * Val(r.Cells("rate").Value & ""), 2)
                r.Cells("diff").Value = Math.Round(Val(r.Cells("sale").Value & "") - Val(r.Cells("bill").Value & ""), 2)

                tdisp = tdisp + mydisp
                ttest = ttest + mytest
                tsale = tsale + (mydisp - mytest)
                ttot = ttot + Val(r.Cells("amt").Value & "")
                troundtot = troundtot + Val(r.Cells("diff").Value & "")
                ' The per-item sums are reset before the next item row.
                mydisp = 0
                mytest = 0
            Else
                r.Cells("disp").Value = tdisp
                r.Cells("test").Value = ttest
                r.Cells("sale").Value = tsale
                r.Cells("amt").Value = ttot
                r.Cells("diff").Value = troundtot
            End If

        Next
    End Sub

    ''' <summary>
    ''' Saves the readings, then moves focus to the button that creates the invoice.
    ''' </summary>
    Private Sub btnSaveBill_Click(sender As Object, e As EventArgs) Handles btnSaveBill.Click
        AddReading()

        btnChallanToBill.Focus()
    End Sub

    Private Sub btnNotSaveBill_Click(sender As Object, e As EventArgs) Handles btnNotSaveBill.Click
        panelShadow.Visible = False
        panelSave.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' Closes the save panel and clears both grids, ready for the next date.
    ''' </summary>
    Private Sub btnSaveQuit_Click(sender As Object, e As EventArgs) Handles btnSaveQuit.Click
        panelShadow.Visible = False
        panelSave.Visible = False
        DGV.Rows.Clear()
        DGV2.Rows.Clear()
        txtBillDate.Focus()
    End Sub

    ''' <summary>
    ''' Creates the invoice, then resets the form the same way as the Save and Quit button.
    ''' </summary>
    Private Sub btnChallanToBill_Click(sender As Object, e As EventArgs) Handles btnChallanToBill.Click
        CreateBill()
        btnSaveQuit_Click(btnSaveQuit, New System.EventArgs())
    End Sub

    Private Sub btnSaveBill_Enter(sender As Object, e As EventArgs) Handles btnSaveBill.Enter, btnNotSaveBill.Enter, btnChallanToBill.Enter, btnSaveQuit.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub btnSaveBill_Leave(sender As Object, e As EventArgs) Handles btnSaveBill.Leave, btnNotSaveBill.Leave, btnChallanToBill.Leave, btnSaveQuit.Leave

        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Builds a sale invoice by driving a transactionform in code. Only DGV2 rows with a positive
    ''' item code and a positive difference become lines, each with the difference as quantity at
    ''' the item rate. It awaits the invoice save, closes the invoice form and then stamps the
    ''' invoice number on this voucher's redpetrol rows.
    ''' </summary>
    Public Async Sub CreateBill()
        reply = MsgBox("Confirm Save Bills", MsgBoxStyle.YesNo)

        ' Declining skips everything and only re-enables the form and focuses Save and Quit.
        If reply <> vbYes Then
            GoTo saveok
        End If

        Me.Enabled = False

        WaitShadow.Close()

        pleasewaitform.lblMsg1.Text = "Saving"

        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()


        ' Takes the next slot in the shared form arrays, and gives it back after the invoice form
        ' closes.
        TFindex = TFindex + 1
        newTranForm(TFindex) = New transactionform
        If Me.meAsNewModify = "modify" Then
            newTranForm(TFindex).deleteOldTransaction(Me.myVoucher, Me.myInvoice, False, False, False)
        End If
        mdistype(TFindex) = "S"
        newTranForm(TFindex).MyTransTitle = "SALE INVOICE ENTRY"
        newTranForm(TFindex).MeAsChallan = False 'alwayes invoice
        newTranForm(TFindex).meAutoReSave = "yes"
        newTranForm(TFindex).MyCheckTransaction = "new"
        newTranForm(TFindex).Show()
        newTranForm(TFindex).Enabled = False
        newTranForm(TFindex).myBaseLoad()
        ' The invoice is given the same voucher as the saved readings. Its transaction number is
        ' read after myBaseLoad and kept for the redpetrol update.
        newTranForm(TFindex).MyVoucherNo = Me.myVoucher
        Me.myInvoice = newTranForm(TFindex).MyTransNo

        newTranForm(TFindex).txtBillDate.Text = Format(Convert.ToDateTime(Me.txtBillDate.Text), "dd-MM-yyyy")

        ' The party is the fixed ledger code "2001". It is loaded before any item lines are added.
        newTranForm(TFindex).MyPartyCode = "2001"
        newTranForm(TFindex).Get_LedgerDetail("2001")
        newTranForm(TFindex).MyParty_LoadInTransaction()
        newTranForm(TFindex).txtStatus.Text = "CASH"
        newTranForm(TFindex).txtGeneral1.Text = "RETAIL SALE"
        newTranForm(TFindex).Refresh()
        newTranForm(TFindex).DGV.Enabled = True
        newTranForm(TFindex).DGV.Rows.Add(1)
        newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(0).Cells(newTranForm(TFindex).myDgvCurrentCellName)
        newTranForm(TFindex).DGV.Focus()
        newTranForm(TFindex).RowIndex = 0
        For Each r As DataGridViewRow In DGV2.Rows
            ' The Totals row's empty code gives Val 0 and is skipped, as is any item with a
            ' difference of zero or less. A difference of 9.75 at rate 100 becomes a line of 9.75
            ' at 100.
            If Val(r.Cells("code").Value & "") > 0 Then
                If Val(r.Cells("diff").Value & "") > 0 Then
                    disType1(TFindex) = "G"
                    disType2(TFindex) = "9"
                    newTranForm(TFindex).MyItemCode = r.Cells("code").Value
                    newTranForm(TFindex).update_itemdetail(False)
                    newTranForm(TFindex).txtItemQty.Text = Val(r.Cells("diff").Value & "")
                    newTranForm(TFindex).txtItemQtyFree.Text = "0.00"
                    newTranForm(TFindex).txtItemRate.Text = Val(r.Cells("rate").Value & "")
                    newTranForm(TFindex).txtItemBatch.Text = ""
                    newTranForm(TFindex).MyBatch = "old"
                    newTranForm(TFindex).SaveItemInDis(False)
                    newTranForm(TFindex).Refresh()
                    ' RowIndex advances so each saved line goes into the next invoice row.
                    newTranForm(TFindex).RowIndex += 1
                End If
            End If
        Next

        ' Awaiting the save lets the invoice finish before its form is closed and before myInvoice
        ' is written to redpetrol.
        Await newTranForm(TFindex).btnSaveBill_Click(newTranForm(TFindex).btnSaveBill, New System.EventArgs())
        newTranForm(TFindex).Close()
        TFindex = TFindex - 1

        Dim mycn1 As New OleDbConnection
        mycn1.ConnectionString = connectionString


        Dim mycmd1 As New OleDbCommand

        mycmd1.Connection = mycn1
        ' Every metre row saved under this voucher receives the invoice number in r.
        mycmd1.CommandText = "update redpetrol set r=? where vouch=? "
        mycmd1.Parameters.AddWithValue("@a", Me.myInvoice)
        mycmd1.Parameters.AddWithValue("@b", Me.myVoucher)
        mycn1.Open()
        mycmd1.ExecuteNonQuery()
        mycn1.Close()

        pleasewaitform.Close()
        WaitShadow.Close()

' Reached both after a completed save and when the confirmation is declined.
saveok:
        Me.Enabled = True
        Me.btnSaveQuit.Focus()
    End Sub
End Class
