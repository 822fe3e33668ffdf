Partial Class OpticalDetailForm
    ''' <summary>
    ''' With rates taken from batches (setting RatesFrom "B"), prices the lens of eye "R" or "L"
    ''' from the probat row of its item and powers, in the rate column of the party's price list
    ''' (the columns OpticalToolCalcForm picks), and puts rate and amount on the form.
    ''' </summary>
    Public Sub Get_RatesFromBatch(ByVal eye As String)
        If Setting.RatesFrom <> "B" Then Exit Sub
        Dim itmCode As Double = IIf(eye = "R", myItemR_Code, myItemL_Code)
        Dim txtSph As TextBox = IIf(eye = "R", txtR_sph, txtL_sph)
        Dim txtCyl As TextBox = IIf(eye = "R", txtR_cyl, txtL_cyl)
        Dim txtAdd As TextBox = IIf(eye = "R", txtR_add, txtL_add)
        Dim signed = Function(t As TextBox) Format(Val(t.Text), IIf(Val(t.Text) < 0, "0.00", "+0.00"))
        Dim typeStr As String = String.Empty
        For Each itm As DataRow In itemDt.Select("code=" & itmCode)
            typeStr = itm!secondType & ""
        Next
        Dim fld As String = "ratea"
        Select Case myPartyRate
            Case "B-Rate" : fld = "rateb"
            Case "C-Rate" : fld = "ratec"
            Case "D-Rate" : fld = "rated"
            Case "E-Rate" : fld = "ratee"
            Case "F-Rate" : fld = "ratef"
            Case "G-Rate" : fld = "rateg"
            Case "H-Rate" : fld = "rateh"
            Case "I-Rate" : fld = "ratei"
            Case "M.R.P." : fld = "mrp"
            Case "Pur.Rate" : fld = "prate"
        End Select
        Dim cmd As New OleDb.OleDbCommand
        cmd.CommandText = "select " & fld & " from probat where code=? and sph=? and cyl=? "
        cmd.Parameters.AddWithValue("@code", itmCode)
        cmd.Parameters.AddWithValue("@sph", signed(txtSph))
        cmd.Parameters.AddWithValue("@cyl", signed(txtCyl))
        ' The addition is matched unless the item is single vision.
        If InStr(typeStr, "SINGLE VISION") = 0 Then
            cmd.CommandText &= " and addd=? "
            cmd.Parameters.AddWithValue("@addd", signed(txtAdd))
        End If
        Dim cn As New OleDb.OleDbConnection(connectionString)
        cn.Open()
        cmd.Connection = cn
        Dim rate As Object = cmd.ExecuteScalar()
        cn.Close()
        If rate Is Nothing OrElse IsDBNull(rate) Then Exit Sub
        If eye = "R" Then
            txtR_rate.Text = Format(Val(rate), "0.00")
            lblR_amount.Text = Format(Val(txtR_qty.Text) * Val(rate), "0.00")
        Else
            txtL_rate.Text = Format(Val(rate), "0.00")
            lblL_amount.Text = Format(Val(txtL_qty.Text) * Val(rate), "0.00")
        End If
    End Sub
End Class
