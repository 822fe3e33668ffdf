' Lets the user foreclose one party's running loans, one at a time. Loading the form only sets
' today's date. Pressing Enter in the date box runs LoadLoanDetails, which reads the party's
' loans, pendings and EMI schedule once. It then works out each loan's figures in memory into the
' grid. Pressing Enter on a grid row asks for confirmation, calls Save_Foreclosure for that row
' and reloads the grid. Escape in either control goes through CloseMe.
Imports System.Data.OleDb

''' <summary>
''' Loan Details > Loan Foreclosure, opened from the ledger list for one party (myLedgerCode):
''' lists the party's loans (mloan) not yet foreclosed with their EMIs (pendings of the loan's
''' voucher) paid and unpaid; the EMIs due after the foreclosure date become interest free, so the
''' amount due is the unpaid balance less their interest (dloan). Enter saves the foreclosure
''' into floan, which the foreclosure list (LoanListForm) shows.
''' </summary>
Public Class LoanForeclosureForm
    Public meLoadAs, meLoadFrom As String
    ''' <summary>
    ''' The caller sets these before LoadLoanDetails runs. myLedgerCode is matched against code in
    ''' mloan and dloan, and against ord in pendings.
    ''' </summary>
    Public myLedgerCode, myLedgerName, myLedgerOrdno As String

    Public Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub LoanForeclosureForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        unloadframe()
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2
        txtDate.Text = Format(Today, "dd-MM-yyyy")
        MainMdi.ssCommand.Text = "Enter-Foreclose  Esc-Exit"
    End Sub

    ''' <summary>
    ''' Fills the grid with the party's loans as on the foreclosure date.
    ''' </summary>
    Public Sub LoadLoanDetails()
        lblTitle.Text = "LOAN FORECLOSURE - " & myLedgerName
        ' A date box that does not hold a date falls back to Today, so the grid can still load
        ' before a valid date is entered.
        Dim fcDate As Date = IIf(IsDate(txtDate.Text), Convert.ToDateTime(txtDate.Text, DateCulture), Today)
        Dim dtLoan As New DataTable, dtPend As New DataTable, dtEmi As New DataTable
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            ' Loans whose voucher is already in floan are left out, so a loan disappears from the
            ' grid once its foreclosure is saved.
            Dim cmd As New OleDbCommand("select * from mloan where code=? and voucher not in (select voucher from floan) order by vcn", cn)
            cmd.Parameters.AddWithValue("@code", myLedgerCode & String.Empty)
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(dtLoan)
            ' Pendings and EMIs are read for the whole party in one query each, then filtered per
            ' loan in memory by voucher.
            cmd = New OleDbCommand("select voucher,balance from pendings where ord=?", cn)
            cmd.Parameters.AddWithValue("@ord", myLedgerCode & String.Empty)
            da = New OleDbDataAdapter(cmd)
            da.Fill(dtPend)
            cmd = New OleDbCommand("select voucher,pdate,interest from dloan where code=?", cn)
            cmd.Parameters.AddWithValue("@code", myLedgerCode & String.Empty)
            da = New OleDbDataAdapter(cmd)
            da.Fill(dtEmi)
        End Using

        ' Columns are rebuilt on every load, so repeated loads do not add duplicate columns.
        DGV.Columns.Clear()
        For Each c As String() In New String()() {New String() {"vcn", "Loan No."}, New String() {"edate", "Date"}, New String() {"loanamount", "Loan Amt"},
                New String() {"emiAmount", "EMI"}, New String() {"emipaid", "EMI Paid"}, New String() {"emidue", "EMI Due"},
                New String() {"intfreeemi", "Int.Free EMI"}, New String() {"intonemi", "Int. Waived"}, New String() {"amountdue", "Amount Due"}}
            DGV.Columns.Add(c(0), c(1))
            DGV.Columns(c(0)).Width = 130
        Next
        ' The hidden voucher column carries each loan's voucher to Save_Foreclosure.
        DGV.Columns.Add("voucher", "voucher")
        DGV.Columns("voucher").Visible = False
        FormatDataGridView(DGV, StyleGrid.Bold, Color.White, "Courier New", Color.Navy, Color.Blue, Color.White, 0)
        DGV.ColumnHeadersVisible = True

        For Each l As DataRow In dtLoan.Rows
            Dim vch As Double = Val(l("voucher") & String.Empty)
            Dim paid As Integer = 0, due As Integer = 0
            Dim balance As Double = 0
            ' A pending with a positive balance counts as an unpaid EMI and adds to the balance;
            ' any other pending counts as paid. For example, balances 0, 0, 500 and 500 give paid
            ' 2, due 2 and balance 1000.
            For Each p As DataRow In dtPend.Select("voucher=" & vch)
                If Val(p("balance") & String.Empty) > 0 Then
                    due += 1
                    balance += Val(p("balance") & String.Empty)
                Else
                    paid += 1
                End If
            Next
            Dim freeEmi As Integer = 0
            Dim intWaived As Double = 0
            ' Only EMIs dated strictly after the foreclosure date are counted, so an EMI due on
            ' that date keeps its interest.
            For Each d As DataRow In dtEmi.Select("voucher=" & vch)
                If IsDate(d("pdate") & String.Empty) AndAlso Convert.ToDateTime(d("pdate")) > fcDate Then
                    freeEmi += 1
                    intWaived += Val(d("interest") & String.Empty)
                End If
            Next
            ' Only EMIs still unpaid can be made interest free.
            If freeEmi > due Then freeEmi = due
            ' This keeps Amount Due from going negative. For example, interest of 150 against a
            ' balance of 120 is cut to 120, which leaves 0 due.
            If intWaived > balance Then intWaived = balance
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("vcn").Value = l("vcn") & String.Empty
                .Cells("edate").Value = IIf(IsDBNull(l("edate")), "", Format(l("edate"), "dd-MM-yyyy"))
                .Cells("loanamount").Value = Val(l("loanamount") & String.Empty)
                .Cells("emiAmount").Value = Val(l("emiAmount") & String.Empty)
                .Cells("emipaid").Value = paid
                .Cells("emidue").Value = due
                .Cells("intfreeemi").Value = freeEmi
                .Cells("intonemi").Value = intWaived
                ' For example, a balance of 1000 with 80 of interest waived gives 920.
                .Cells("amountdue").Value = balance - intWaived
                .Cells("voucher").Value = vch
            End With
        Next
        If DGV.Rows.Count = 0 Then MsgBox("No running loan of " & myLedgerName)
    End Sub

    Private Sub txtDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDate.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' An invalid date stops the reload, so the grid keeps its last figures.
            If Not IsDate(txtDate.Text) Then
                MsgBox("PLEASE FEED A VALID DATE")
                Exit Sub
            End If
            LoadLoanDetails()
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            CloseMe()
        End If
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            CloseMe()
        ElseIf e.KeyCode = Keys.Up And DGV.CurrentRow IsNot Nothing AndAlso DGV.CurrentRow.Index = 0 Then
            txtDate.Focus()
        ElseIf e.KeyCode = Keys.Enter And DGV.CurrentRow IsNot Nothing Then
            ' This stops the grid's own Enter from moving to the next row, so CurrentRow stays on
            ' the loan named in the confirmation.
            e.Handled = True
            If MsgBox("Foreclose Loan No. " & DGV.Item("vcn", DGV.CurrentRow.Index).Value & " for Rs. " & DGV.Item("amountdue", DGV.CurrentRow.Index).Value, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Save_Foreclosure(DGV.CurrentRow)
                ' The reload drops the loan just saved, because the mloan query skips vouchers
                ' present in floan.
                LoadLoanDetails()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes one floan row for the loan of the grid row, under a new foreclosure voucher number.
    ''' </summary>
    Private Sub Save_Foreclosure(ByVal r As DataGridViewRow)
        Dim fcVoucher As Double = GetVoucherNo()
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Dim cmd As New OleDbCommand("insert into floan(edate,vcn,code,voucher,fcvoucher,emipaid,emidue,intonemi,intfreeemi,amountdue,ceby,cedt,cmby,cmdt) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?)", cn)
            ' The record is dated with the foreclosure date from the date box, parsed with
            ' DateCulture as in LoadLoanDetails.
            cmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtDate.Text, DateCulture))
            ' Every figure is read back from the grid row, so the saved values are the ones shown
            ' in the confirmation.
            cmd.Parameters.AddWithValue("@vcn", r.Cells("vcn").Value & String.Empty)
            cmd.Parameters.AddWithValue("@code", myLedgerCode & String.Empty)
            cmd.Parameters.AddWithValue("@voucher", Val(r.Cells("voucher").Value & String.Empty))
            cmd.Parameters.AddWithValue("@fcvoucher", fcVoucher)
            cmd.Parameters.AddWithValue("@emipaid", Val(r.Cells("emipaid").Value & String.Empty))
            cmd.Parameters.AddWithValue("@emidue", Val(r.Cells("emidue").Value & String.Empty))
            cmd.Parameters.AddWithValue("@intonemi", Val(r.Cells("intonemi").Value & String.Empty))
            cmd.Parameters.AddWithValue("@intfreeemi", Val(r.Cells("intfreeemi").Value & String.Empty))
            cmd.Parameters.AddWithValue("@amountdue", Val(r.Cells("amountdue").Value & String.Empty))
            ' The creator and creation time are stored through EncryptDecrypt.EncryptData. The
            ' modified-by and modified-at fields go through the same call on empty text.
            cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
            cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
            cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
            cmd.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Both Escape handlers come here. After this form closes, the main form is re-enabled and
    ''' focus goes to its first button.
    ''' </summary>
    Private Sub CloseMe()
        Me.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub
End Class
