' Reads a saved loan back into the form. One connection runs the header query against mloan and
' the schedule query against dloan, both keyed on myVoucher, and it is closed before any control
' is touched. The header fills the boxes, some by column name, and the schedule rows are copied
' cell by cell into the grid columns the Load handler created. oldEntryBy and oldEntryDate are
' kept so the save can write back the original creator stamps.
Imports System.Data.OleDb

Partial Public Class LoanCreateForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the form with the loan saved under myVoucher: the mloan row into the text boxes and
    ''' its dloan rows into the EMI grid (each grid column takes the dloan column of its name).
    ''' </summary>
    Public Sub LoadLoanDetails()
        Dim con As New OleDbConnection With {.ConnectionString = connectionString}
        Dim cmd As New OleDbCommand("select * from mloan where voucher=?", con)
        cmd.Parameters.AddWithValue("@voucher", myVoucher)
        Dim dtLoan As New DataTable
        Dim dtEmi As New DataTable
        con.Open()
        Dim da As New OleDbDataAdapter(cmd)
        da.Fill(dtLoan)
        Dim cmdEmi As New OleDbCommand("select * from dloan where voucher=? order by sno", con)
        cmdEmi.Parameters.AddWithValue("@voucher", myVoucher)
        Dim daEmi As New OleDbDataAdapter(cmdEmi)
        daEmi.Fill(dtEmi)
        con.Close()
        ' With no header row the form is left unchanged, grid included, even though the schedule
        ' query has already run.
        If dtLoan.Rows.Count = 0 Then Exit Sub

        Dim r As DataRow = dtLoan.Rows(0)
        txtLoanNumber.Text = r("vcn") & String.Empty
        ' A null entry date leaves the box as it was; dd-MM-yyyy matches the digits-and-dashes
        ' input rule.
        If Not IsDBNull(r("edate")) Then txtEntryDate.Text = Format(r("edate"), "dd-MM-yyyy")
        txtLoanAmount.Text = r("loanamount") & String.Empty
        txtIntRate.Text = r("loanint") & String.Empty
        txtYear.Text = r("loanPeriod") & String.Empty
        txtPeriodType.Text = r("loanPeriodType") & String.Empty
        txtEMIperYear.Text = r("emiperyear") & String.Empty
        ' The save stores the from date as typed text, so text that parses as a date is
        ' reformatted and anything else is shown raw.
        If IsDate(r("emifromdate") & String.Empty) Then
            txtFromDate.Text = Format(Convert.ToDateTime(r("emifromdate")), "dd-MM-yyyy")
        Else
            txtFromDate.Text = r("emifromdate") & String.Empty
        End If
        txtExtraPayment.Text = r("extrapayment") & String.Empty
        txtEmiAmount.Text = r("emiAmount") & String.Empty
        txtEMInumber.Text = r("schEmi") & String.Empty
        txtActEmiNumner.Text = r("actuleEmi") & String.Empty
        txtTotalInt.Text = r("totalInt") & String.Empty
        txtFileCharges.Text = r("fileCharge") & String.Empty
        ' The audit fields stay as stored; the save writes them back with the modify stamp.
        oldEntryBy = r("ceby") & String.Empty
        oldEntryDate = r("cedt") & String.Empty

        ' Vehicle, insurance and guarantor boxes carry the names of their mloan columns.
        For Each box As TextBox In New TextBox() {txtMake, txtModel, txtEngineNo, txtChasisNo, txtKeyNo, txtVehicleNo,
                txtDealerName, txtDealerAddress, txtBillNo, txtBillDate, txtInsBy, txtInsAgent, txtCoverNote, txtInsAmount,
                txtInsPremium, txtPolicyNo, txtPolicyDate, txtG1name, txtG1address, txtG1city, txtG1occup, txtG1phone,
                txtG1mobile, txtG2name, txtG2address, txtG2city, txtG2occup, txtG2phone, txtG2mobile}
            ' Each box's Name must be an mloan column, since indexing a DataRow by a missing name
            ' throws.
            box.Text = r(box.Name) & String.Empty
        Next

        ' The grid is cleared first so that loading again does not append a second schedule.
        DGV.Rows.Clear()
        For Each er As DataRow In dtEmi.Rows
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                For Each col As DataGridViewColumn In DGV.Columns
                    ' Only grid columns that dloan also has are filled; any others stay empty.
                    If dtEmi.Columns.Contains(col.Name) Then .Cells(col.Name).Value = er(col.Name)
                Next
                If dtEmi.Columns.Contains("pdate") AndAlso Not IsDBNull(er("pdate")) AndAlso DGV.Columns.Contains("pdate") Then
                    ' Due dates show as day, abbreviated month name and four-digit year; the save
                    ' parses this text back with Convert.ToDateTime.
                    .Cells("pdate").Value = Format(Convert.ToDateTime(er("pdate")), "dd-MMM-yyyy")
                End If
            End With
        Next
    End Sub
End Class
