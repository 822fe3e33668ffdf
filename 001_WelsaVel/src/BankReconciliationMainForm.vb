' Reconciliation screen for one ledger account, chosen by pcode, which must be set before the form
' is shown. On load, GetBankName fills summary labels from three aggregate queries and BindGrid
' lists the account's vouchers. TxtSearch picks the filter, and a voucher counts as cleared when
' its vouchers.date column is not null. A grid click stores the row index and voucher id in form
' fields. btnrecondate_Click later uses them to write a reconciliation date to the database and to
' the grid cell. All queries share the single connection held in con.
Imports System.Data.OleDb

Public Class BankReconciliationMainForm
    Public connString As String = CompanyModule.connectionString
    ''' <summary>
    ''' Built once from the module connection string; each method opens it itself, or leaves it to
    ''' the data adapter.
    ''' </summary>
    Public con As New OleDbConnection(connString)
    ''' <summary>
    ''' Ledger ID matched against vouchers.pcode and LEDGERNAME.ID in every query; a Nothing value
    ''' is sent as an empty string.
    ''' </summary>
    Public pcode As String
    Public meLoadAs As String
    Public cmdbld As New OleDbCommandBuilder
    Public adap As New OleDbDataAdapter
    Dim ds As New DataSet
    ''' <summary>
    ''' Set by the grid click handler and read by the reconciliation button, so a row must be
    ''' clicked before a date can be saved.
    ''' </summary>
    Dim index, voucher_id As Integer
    Public cmd As New OleDbCommand

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Attaches the form to the MDI container and makes sure mainform is visible.
        Me.MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

    Private Sub BankReconciliationMainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Me.Width = CInt(Module1.mainwidth)
        Me.Height = Module1.mainheight2 - 5

        LblDate.Text = Date.Today
        GetBankName()
        ' If this changes the text, TxtSearch_TextChanged binds the grid once before the explicit
        ' BindGrid call below.
        TxtSearch.Text = "All"
        TxtReconciliationdate.Select()
        dgv.ColumnHeadersVisible = False
        dgv.RowHeadersVisible = False
        dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgv.BackgroundColor = Me.BackColor
        dgv.BorderStyle = BorderStyle.None
        dgv.CellBorderStyle = DataGridViewCellBorderStyle.None
        dgv.DefaultCellStyle.SelectionForeColor = Color.White
        dgv.DefaultCellStyle.SelectionBackColor = Color.Blue
        dgv.DefaultCellStyle.ForeColor = Color.Blue
        dgv.DefaultCellStyle.BackColor = Me.BackColor
        dgv.ScrollBars = ScrollBars.None
        dgv.AllowUserToAddRows = False
        dgv.AllowUserToDeleteRows = False
        dgv.AllowUserToOrderColumns = False
        dgv.AllowUserToResizeColumns = False
        dgv.AllowUserToResizeRows = False
        SharedFunctions.FormatDataGridView(dgv, SharedFunctions.StyleGrid.Bold, Me.BackColor, setupmodule.Setting.FontLedger, Color.Blue, Color.Blue, Color.White, 4)
        ' Darkens each channel of the back colour by 10 for alternate rows, e.g. 240,240,240
        ' becomes 230,230,230.
        dgv.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        dgv.DataSource = Nothing
        BindGrid()
    End Sub
    ''' <summary>
    ''' Runs three queries on the open connection: account name with overall totals, then cleared
    ''' totals, then uncleared totals.
    ''' </summary>
    Private Sub GetBankName()
        Try
            con.Open()
            Dim da As OleDbDataAdapter
            Dim strSQL As String
            Dim result As DataSet
            ' OleDb parameters are positional, so the three ? marks need three parameters added in
            ' this order, all with the same pcode.
            strSQL = "SELECT DISTINCT(l.LNAME) as Lname,(select sum(debit) from vouchers where pcode=?) as dabit,(select sum(credit) from vouchers where pcode=?) as credit   FROM LEDGERNAME l, vouchers v  where  l.ID=v.pcode and v.pcode = ?"
            Dim cmdBank As New OleDbCommand(strSQL, con)
            cmdBank.Parameters.AddWithValue("@p1", If(pcode, ""))
            cmdBank.Parameters.AddWithValue("@p2", If(pcode, ""))
            cmdBank.Parameters.AddWithValue("@p3", If(pcode, ""))
            da = New OleDbDataAdapter(cmdBank)
            result = New DataSet
            da.Fill(result)
            ' Only row 0 is read. With no matching rows, the labels keep their previous text.
            For Each dr As DataRow In result.Tables(0).Rows
                LblBankName.Text = result.Tables(0).Rows(0)("Lname").ToString()
                Lbldebit.Text = result.Tables(0).Rows(0)("dabit").ToString()
                LblCredit.Text = result.Tables(0).Rows(0)("credit").ToString()
            Next


            Dim strSQL1 As String
            ' An aggregate without GROUP BY returns one row even with no vouchers; SUM is then
            ' DBNull, and ToString puts empty text in the label.
            strSQL1 = "Select SUM(debit) as debit,SUM(credit) as credit from vouchers where pcode=? and date IS NOT NULL"
            Dim cmdCleared As New OleDbCommand(strSQL1, con)
            cmdCleared.Parameters.AddWithValue("@p1", If(pcode, ""))
            da = New OleDbDataAdapter(cmdCleared)
            result = New DataSet
            da.Fill(result)
            For Each dr As DataRow In result.Tables(0).Rows
                LblClearDeposite.Text = result.Tables(0).Rows(0)("debit").ToString()
                Lblclrwithdrwal.Text = result.Tables(0).Rows(0)("credit").ToString()
            Next

            Dim strSQL2 As String
            ' Same query with IS NULL; together with the previous query it splits the account's
            ' totals into cleared and uncleared.
            strSQL2 = "Select SUM(debit) as debit,SUM(credit) as credit from vouchers where pcode=? and date IS NULL"
            Dim cmdUncleared As New OleDbCommand(strSQL2, con)
            cmdUncleared.Parameters.AddWithValue("@p1", If(pcode, ""))
            da = New OleDbDataAdapter(cmdUncleared)
            result = New DataSet
            da.Fill(result)
            For Each dr As DataRow In result.Tables(0).Rows
                Lbluncldepo.Text = result.Tables(0).Rows(0)("debit").ToString()
                Lblunclwith.Text = result.Tables(0).Rows(0)("credit").ToString()
            Next
            con.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Defines six fixed columns tied to the query aliases through DataPropertyName. The click
    ''' handler reads cells by these positions (1 to 5), so reordering columns breaks it.
    ''' </summary>
    Private Sub BindgridControl()
        dgv.AutoGenerateColumns = False
        dgv.ColumnCount = 6

        dgv.Columns(0).Name = "Date"
        dgv.Columns(0).HeaderText = "Date"
        dgv.Columns(0).DataPropertyName = "e_date"
        dgv.Columns(0).Width = 150
        dgv.Columns(0).ReadOnly = True

        dgv.Columns(1).Name = "Narration"
        dgv.Columns(1).HeaderText = "Narration"
        dgv.Columns(1).DataPropertyName = "Remark"
        dgv.Columns(1).Width = 260
        dgv.Columns(1).ReadOnly = True

        dgv.Columns(2).Name = "Debit"
        dgv.Columns(2).HeaderText = "Debit"
        dgv.Columns(2).DataPropertyName = "Debit"
        dgv.Columns(2).Width = 150
        dgv.Columns(2).ReadOnly = True

        dgv.Columns(3).Name = "Credit"
        dgv.Columns(3).HeaderText = "Credit"
        dgv.Columns(3).DataPropertyName = "Credit"
        dgv.Columns(3).Width = 150
        dgv.Columns(3).ReadOnly = True

        dgv.Columns(4).Name = "ReconciliationDate"
        dgv.Columns(4).HeaderText = "Reconciliation Date"
        dgv.Columns(4).DataPropertyName = "date"
        dgv.Columns(4).Width = 150
        dgv.Columns(4).ReadOnly = True

        dgv.Columns(5).Name = "voucher"
        dgv.Columns(5).HeaderText = "voucher"
        dgv.Columns(5).DataPropertyName = "voucher"
        ' Keeps the voucher key in the row without showing it, for use by the click handler.
        dgv.Columns(5).Visible = False
    End Sub
    ''' <summary>
    ''' The three branches differ only in the WHERE clause: "Cleared" keeps dated vouchers,
    ''' "Uncleared" keeps undated ones, and any other text shows all. Fill opens and closes the
    ''' connection itself when it is closed.
    ''' </summary>
    Private Sub BindGrid()
        Try
            If TxtSearch.Text = "Cleared" Then
                ' Narration joins Remark and REMARK1 with a space so the grid can show both in one
                ' column.
                Using cmd As OleDbCommand = New OleDbCommand("SELECT voucher,e_date,(Remark + ' ' + REMARK1) as Remark,Debit,Credit,date from vouchers where pcode=?  and date IS NOT NULL", con)
                    cmd.CommandType = CommandType.Text
                    cmd.Parameters.AddWithValue("@pcode", If(pcode, ""))
                    Using adap As OleDbDataAdapter = New OleDbDataAdapter(cmd)
                        Using dtable As DataTable = New DataTable
                            adap.Fill(dtable)
                            ' The columns are rebuilt before the new DataSource is set, so the
                            ' grid never generates columns automatically.
                            BindgridControl()
                            dgv.DataSource = dtable
                        End Using
                    End Using
                End Using
            ElseIf TxtSearch.Text = "Uncleared" Then
                Using cmd As OleDbCommand = New OleDbCommand("SELECT voucher,e_date,(Remark + ' ' + REMARK1) as Remark,Debit,Credit,date from vouchers where pcode=? and date IS NULL", con)
                    cmd.CommandType = CommandType.Text
                    cmd.Parameters.AddWithValue("@pcode", If(pcode, ""))
                    Using adap As OleDbDataAdapter = New OleDbDataAdapter(cmd)
                        Using dtable As DataTable = New DataTable
                            adap.Fill(dtable)
                            BindgridControl()
                            dgv.DataSource = dtable
                        End Using
                    End Using
                End Using
            Else
                Using cmd As OleDbCommand = New OleDbCommand("SELECT voucher,e_date,(Remark + ' ' + REMARK1) as Remark,Debit,Credit,date from vouchers where pcode=?", con)
                    cmd.CommandType = CommandType.Text
                    cmd.Parameters.AddWithValue("@pcode", If(pcode, ""))
                    Using adap As OleDbDataAdapter = New OleDbDataAdapter(cmd)
                        Using dtable As DataTable = New DataTable
                            adap.Fill(dtable)
                            BindgridControl()
                            dgv.DataSource = dtable
                        End Using
                    End Using
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.CellClick
        Try
            ' A click on the column header gives RowIndex -1, so dgv.Rows throws and the Catch
            ' shows the message.
            index = e.RowIndex
            Dim selectedRow As DataGridViewRow
            selectedRow = dgv.Rows(index)
            LblNarra.Text = selectedRow.Cells(1).Value.ToString()
            Lbl_dr.Text = selectedRow.Cells(2).Value.ToString()
            Lbl_cr.Text = selectedRow.Cells(3).Value.ToString()
            ' An unreconciled row holds DBNull here, which turns into empty text in the date box.
            TxtReconciliationdate.Text = selectedRow.Cells(4).Value.ToString()
            voucher_id = CInt(selectedRow.Cells(5).Value.ToString())
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub btnrecondate_Click(sender As Object, e As EventArgs) Handles btnrecondate.Click
        Try
            ' "-" is the label text shown before any row is clicked, and "  -  -" is the date box
            ' when nothing has been typed.
            If LblNarra.Text = "-" Then
                MessageBox.Show("Please Select Record in Table.")
                Exit Sub
            ElseIf TxtReconciliationdate.Text = "  -  -" Then
                MessageBox.Show("Please Enter Reconciliation Date.")
                Exit Sub
            End If

            con.Open()
            ' voucher_id is an Integer from CInt, so only digits are joined into the SQL; the date
            ' goes in as the single positional parameter.
            Using CMD As OleDbCommand = New OleDbCommand("Update vouchers set [date]=? where voucher=" & voucher_id & "", con)
                ' Parsed with the current culture; an invalid date throws and ends in the Catch.
                CMD.Parameters.AddWithValue("@a", Convert.ToDateTime(TxtReconciliationdate.Text))
                CMD.CommandType = CommandType.Text
                CMD.ExecuteNonQuery()
            End Using
            con.Close()
            ' Updates the clicked cell directly instead of rebinding, so the row stays visible
            ' even under the "Uncleared" filter.
            dgv.Rows(index).Cells(4).Value = TxtReconciliationdate.Text
            MessageBox.Show("Reconciliation Date Update Successfully..")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' Closing an already closed connection does nothing, so this is harmless after the
            ' normal close above.
            con.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Escape closes this form and gives control back to the ledger list.
    ''' </summary>
    Private Sub TxtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSearch.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ' brIndex is decremented and the ledger form at alIndex, along with its grid, is
            ' enabled again and focused.
            brIndex -= 1
            newAllLedgerForm(alIndex).Enabled = True
            newAllLedgerForm(alIndex).DGV.Enabled = True
            newAllLedgerForm(alIndex).DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Rebinds on every keystroke. Partial text such as "Clea" matches neither filter word, so all
    ''' vouchers are shown until the word is complete.
    ''' </summary>
    Private Sub TxtSearch_TextChanged(sender As Object, e As EventArgs) Handles TxtSearch.TextChanged
        dgv.DataSource = Nothing
        BindGrid()
    End Sub
End Class
