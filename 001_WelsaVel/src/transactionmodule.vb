Partial Module transactionmodule
    Public TFindex As Integer

    ''' <summary>
    ''' Finds the highest existing voucher or challan number in mdis for the given type and optional
    ''' series prefix, then increments its trailing digit run while keeping the width and the
    ''' non-digit prefix. If no number exists yet, it builds a first number from a type-based prefix
    ''' table. When sv is "yes" it also stores the new counter in slipno.
    ''' </summary>
    Public Function getnewbillno_Old(ByRef typ As String, ByRef challan As Boolean, ByRef sv As String, Optional series As String = "") As String
        Dim tags As Object, vcn As String, Tset(10) As Int16, varl As Int16
        Dim dtype As String

        Dim newvch As String = String.Empty
        ' The whole lookup is repeated, including after an exception that was shown in a message
        ' box, until a non-empty number is produced.
        Do
            Try
                Dim opencon As New OleDb.OleDbConnection
                opencon.ConnectionString = connectionString
                opencon.Open()
                ' The read and the optional slipno update share one transaction, so they are
                ' committed together.
                Dim trans As OleDb.OleDbTransaction = opencon.BeginTransaction(IsolationLevel.ReadCommitted)
                Dim cmd As New OleDb.OleDbCommand
                cmd.Transaction = trans
                cmd.Connection = opencon

                If challan Then
                    ' Sorting by length first makes "10" rank above "9", which a plain descending
                    ' string sort would put first.
                    cmd.CommandText = "SELECT TOP 1 CHALLAN from mdis where ltrim(rtrim([type]))=? and ltrim(rtrim(challan))<>'' "
                    cmd.Parameters.AddWithValue("@typ", Trim(typ))
                    If series <> "" Then
                        ' Only numbers that begin with the series prefix are considered, by
                        ' comparing the leftmost Len(series) characters.
                        cmd.CommandText += "and left(challan," & Len(series) & ")=? order by len(challan) desc,challan desc"
                        cmd.Parameters.AddWithValue("@series", series)
                    Else
                        cmd.CommandText += " order by len(challan) desc,challan desc"
                    End If
                Else
                    cmd.CommandText = "SELECT TOP 1 VCN from mdis where [type]=? and vcn<>'' "
                    cmd.Parameters.AddWithValue("@typ", Trim(typ))
                    ' With date-based invoice numbering, sales ("S") only look at today's rows.
                    ' The first sale of a day finds no row and falls to the starting-number
                    ' branch.
                    If setupmodule.Setting.InvoiceNoBases = "D" And typ = "S" Then cmd.CommandText += " and date=? " : cmd.Parameters.AddWithValue("@dt", Today.Date)
                    If series <> "" Then
                        cmd.CommandText += "and left(vcn," & Len(series) & ")=? order by len(vcn) desc,vcn desc"
                        cmd.Parameters.AddWithValue("@series", series)
                    Else
                        cmd.CommandText += " order by len(vcn) desc,vcn desc"
                    End If
                End If


                Dim dascolumn As New OleDb.OleDbDataAdapter(cmd)
                Dim dscolumn As New DataSet

                dascolumn.Fill(dscolumn, "mdis_Table")

                If dscolumn.Tables("mdis_Table").Rows.Count > 0 Then
                    If challan Then
                        vcn = dscolumn.Tables("mdis_table").Rows(0).Item("challan").ToString.Trim
                        ' The series prefix is stripped here and added back after incrementing.
                        vcn = Mid(vcn, Len(series) + 1, Len(vcn) - Len(series))
                        varl = Len(vcn)
                    Else
                        vcn = dscolumn.Tables("mdis_table").Rows(0).Item("vcn").ToString.Trim
                        vcn = Mid(vcn, Len(series) + 1, Len(vcn) - Len(series))
                        varl = Len(vcn)
                    End If
                    ' Tset(0) marks where the trailing digit run starts. It stays 1 when every
                    ' character is a digit.
                    Tset(0) = 1
                    ' The scan runs right to left and stops at the first non-digit. For "INV0099",
                    ' "V" is at position 3, so Tset(0) becomes 4 and the digits are "0099".
                    For i As Integer = varl To 1 Step -1
                        If Mid(vcn, i, 1) <> "0" And Mid(vcn, i, 1) <> "1" And Mid(vcn, i, 1) <> "2" And Mid(vcn, i, 1) <> "3" And Mid(vcn, i, 1) <> "4" And Mid(vcn, i, 1) <> "5" And Mid(vcn, i, 1) <> "6" And Mid(vcn, i, 1) <> "7" And Mid(vcn, i, 1) <> "8" And Mid(vcn, i, 1) <> "9" Then
                            Tset(0) = i + 1 : Exit For
                        End If
                    Next
                    Try
                        ' For "INV0099" this gives tags = 99 and varl = 4, the digit width to
                        ' keep.
                        tags = Val(Mid(Trim(vcn), Tset(0), varl - Tset(0) + 1))
                        varl = Len(Mid(Trim(vcn), Tset(0), varl - Tset(0) + 1))
                    Catch ex As Exception
                        tags = 0 : varl = 1 : Tset(0) = Len(vcn)
                    End Try
                    tags = Val(tags) + 1
                    ' 99 + 1 with width 4 gives "INV0100". Because the format only sets a minimum
                    ' width, 9999 becomes "10000" and the number grows by one digit.
                    If Tset(0) > 1 Then newvch = Mid(Trim(vcn), 1, Tset(0) - 1) & Format(Val(tags), New String("0", varl)) Else newvch = Format(Val(tags), New String("0", varl))
                    If series <> "" Then newvch = series & newvch
                Else
                    ' With no prior number, the prefix comes from mdistype(TFindex) and
                    ' CheckChallan(TFindex), not from the typ or challan arguments.
                    tags = 1
                    dtype = Trim(mdistype(TFindex))
                    If CheckChallan(TFindex) Then
                        ' In challan mode, for example, "R" yields "CH-CN-0001" and "S" yields
                        ' "CH-00001". A type not listed yields an empty string.
                        newvch = IIf(dtype = "S", "CH-" & Format(Val(tags), New String("0", 5)), IIf(dtype = "P", "CH-" & Format(Val(tags), New String("0", 5)), IIf(dtype = "R", "CH-CN-" & Format(Val(tags), New String("0", 4)), IIf(dtype = "B", "CH-DN-" & Format(Val(tags), New String("0", 4)), IIf(dtype = "W", "CH-CW-" & Format(Val(tags), New String("0", 4)), IIf(dtype = "Q", "CH-DW-" & Format(Val(tags), New String("0", 4)), IIf(dtype = "O", "CH-RI-" & Format(Val(tags), New String("0", 4)), IIf(dtype = "C", "CH-" & Format(Val(tags), New String("0", 5)), IIf(dtype = "L", "L-" & Format(Val(tags), New String("0", 5)), IIf(dtype = "D", "AD-" & Format(Val(tags), New String("0", 5)), IIf(dtype = "v", "QT-" & Format(Val(tags), New String("0", 5)), IIf(dtype = "V", "SO-" & Format(Val(tags), New String("0", 5)), IIf(dtype = "X", "PO-" & Format(Val(tags), New String("0", 5)), "")))))))))))))
                    Else
                        ' Outside challan mode, "S" and any unlisted type yield "000001", while
                        ' "P" yields an empty string.
                        newvch = IIf(dtype = "S", Format(Val(tags), New String("0", 6)), IIf(dtype = "P", "", IIf(dtype = "R", "CN-" & Format(Val(tags), New String("0", 5)), IIf(dtype = "B", "DN-" & Format(Val(tags), New String("0", 5)), IIf(dtype = "W", "CW-" & Format(Val(tags), New String("0", 5)), IIf(dtype = "Q", "DW-" & Format(Val(tags), New String("0", 5)), IIf(dtype = "O", "RI-" & Format(Val(tags), New String("0", 5)), IIf(dtype = "C", "RR-" & Format(Val(tags), New String("0", 5)), IIf(dtype = "L", "L-" & Format(Val(tags), New String("0", 5)), IIf(dtype = "D", "AD-" & Format(Val(tags), New String("0", 5)), IIf(dtype = "v", "QT-" & Format(Val(tags), New String("0", 5)), IIf(dtype = "V", "SO-" & Format(Val(tags), New String("0", 5)), IIf(dtype = "X", "PO-" & Format(Val(tags), New String("0", 5)), Format(Val(tags), New String("0", 6)))))))))))))))
                    End If
                    If series <> "" Then newvch = series & newvch
                End If
                ' Only the bare numeric counter is saved, without prefix or series. It goes to the
                ' invoice column for vouchers and to term1 for challans, on row srno = 1.
                If sv = "yes" Then
                    If challan = False Then
                        Dim UpdateStr As String = "UPDATE slipno SET invoice = '" & Trim(tags) & "' where srno=1"
                        cmd = New OleDb.OleDbCommand(UpdateStr, opencon, trans)
                        cmd.ExecuteNonQuery()
                    ElseIf challan = True Then
                        Dim UpdateStr As String = "UPDATE slipno  SET term1 = '" & Trim(tags) & "' where srno=1"
                        cmd = New OleDb.OleDbCommand(UpdateStr, opencon, trans)
                        cmd.ExecuteNonQuery()
                    End If
                End If
                trans.Commit()
                opencon.Close()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Loop Until newvch.Length <> 0
        getnewbillno_Old = newvch
    End Function

End Module
