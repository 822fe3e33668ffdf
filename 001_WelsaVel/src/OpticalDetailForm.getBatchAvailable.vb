' Looks up unbatched stock of a lens item near a requested power and shows any matches in one
' message box. It builds a positional-parameter query, fills a table from it, then filters the
' rows by axis in code.
Partial Class OpticalDetailForm
    ''' <summary>
    ''' Lists the unbatched stock (probat) of the item whose powers lie within one 0.25 step of the
    ''' given ones (axis within 15 degrees), as OpticalToolCalcForm does.
    ''' </summary>
    Private Sub getBatchAvailable(ByVal itmCode As Double, ByVal sph As String, ByVal cyl As String, ByVal axis As String, ByVal addd As String)
        If InStr(comptype, "OPTICALS") = 0 Or Setting.OpticalPower <> "Y" Then Exit Sub
        Dim cmd As New OleDb.OleDbCommand
        cmd.CommandText = "select * from probat where code=? and sph in(?,?,?) and cyl in(?,?,?) and addd in(?,?,?) and balance>0 and batchno='' "
        cmd.Parameters.AddWithValue("@code", itmCode)
        ' Parameters are added in sph, cyl, addd order to match the three IN lists, so sph "-1.25"
        ' binds -1.50, -1.25 and -1.00.
        For Each pw As String In {sph, cyl, addd}
            Dim fmt As String = "+0.00;-0.00"
            cmd.Parameters.AddWithValue("@p1", Format(Val(pw) - 0.25, fmt))
            cmd.Parameters.AddWithValue("@p2", Format(Val(pw), fmt))
            cmd.Parameters.AddWithValue("@p3", Format(Val(pw) + 0.25, fmt))
        Next
        Dim cn As New OleDb.OleDbConnection(connectionString)
        cn.Open()
        cmd.Connection = cn
        Dim dtItem As New DataTable
        Dim da As New OleDb.OleDbDataAdapter(cmd)
        da.Fill(dtItem)
        cn.Close()
        Dim ss As String = String.Empty
        For Each itm As DataRow In dtItem.Rows
            ' An axis of 0 or blank accepts every row, while an axis of 90 keeps axes 75 to 105
            ' inclusive.
            If Val(axis) <= 0 OrElse (Val(itm!axis & "") >= Val(axis) - 15 And Val(itm!axis & "") <= Val(axis) + 15) Then
                ss = ss & "Sph: " & itm!sph & " Cyl: " & itm!cyl & " Axis: " & itm!axis & " Add: " & itm!addd & vbNewLine
            End If
        Next
        ' No message appears when no row passes.
        If ss.Length > 0 Then MsgBox(ss)
    End Sub
End Class
