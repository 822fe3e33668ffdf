' Flags an optical entry that repeats an earlier job for the same party. The cutoff is the entry
' date minus the setting's number of days. The query matches the right-eye sphere, cylinder, axis
' and addition as text against dis rows whose item code is 0 or either current lens code, whose
' misc1 is 1 or 2, and whose voucher is not this one. The newest match fills myRemark3, myRemark4
' and lblDuplicate; no match clears all three.
Partial Class OpticalDetailForm
    ''' <summary>
    ''' Looks for an earlier job of the same party with the same right-eye power within the
    ''' setting's days, and shows it in lblDuplicate (as OpticalToolCalcForm does).
    ''' </summary>
    Private Sub FindSamePower()
        ' A setting of 0 or a value that is not a number leaves the cutoff at the entry date
        ' itself. Convert.ToDateTime throws if the entry date box does not hold a date.
        Dim myDate As DateTime = DateAdd(DateInterval.Day, Val(Setting.FindSamePowerWithinDays) * (-1), Convert.ToDateTime(txtEntryDate.Text))
        Dim cn As New OleDb.OleDbConnection(connectionString)
        cn.Open()
        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "select vcn,date from dis where codep=? and code in(?,?,?) and sph=? and cyl=? and axis=? and addd=? and (misc1=1 or misc1=2) and date>=? and voucher<>? ORDER by date desc"
        cmd.Parameters.AddWithValue("@codep", myPartyCode)
        ' The extra item code 0 also counts as a match, alongside the right and left lens codes.
        cmd.Parameters.AddWithValue("@c0", 0)
        cmd.Parameters.AddWithValue("@cr", myItemR_Code)
        cmd.Parameters.AddWithValue("@cl", myItemL_Code)
        cmd.Parameters.AddWithValue("@sph", Trim(txtR_sph.Text))
        cmd.Parameters.AddWithValue("@cyl", Trim(txtR_cyl.Text))
        cmd.Parameters.AddWithValue("@axis", Trim(txtR_axis.Text))
        cmd.Parameters.AddWithValue("@addd", Trim(txtR_add.Text))
        cmd.Parameters.AddWithValue("@date", myDate)
        cmd.Parameters.AddWithValue("@voucher", MyVoucherNo)
        Dim dt As New DataTable
        Dim da As New OleDb.OleDbDataAdapter(cmd)
        da.Fill(dt)
        cn.Close()
        If dt.Rows.Count > 0 Then
            myRemark3 = "Date " & Format(Convert.ToDateTime(dt.Rows(0)("date")), "dd MMM, yyyy") & " and NO. " & dt.Rows(0)("vcn")
            myRemark4 = "Duplicate"
            lblDuplicate.Text = myRemark4 & " " & myRemark3
        Else
            myRemark3 = String.Empty
            myRemark4 = String.Empty
            lblDuplicate.Text = String.Empty
        End If
    End Sub
End Class
