' Adjusts stored stock counters for the rows of a DataTable, adding or subtracting each row's qty
' and free amounts depending on a sign flag. Rows are first filtered with a DataTable.Select
' expression, then routed by their flag value: "9" rows change the o_d and fo_d columns, and "5"
' rows change b_d and fb_d. When batch entry is enabled, the probat rows are updated first and the
' items totals afterwards, so both tables move by the same amounts; otherwise only items changes.
' Each update opens and closes the one shared connection around a single command.
Imports System.Data.OleDb

Partial Module transactionmodule

#Region " Update Stock Temp Dis "
    ''' <summary>
    ''' sign True adds the row amounts and False subtracts them. ROWNO 0 processes every qualifying
    ''' row, while a nonzero ROWNO limits the work to rows whose misc1 equals it.
    ''' </summary>
    Sub update_StockTempDis(ByVal dtDis As DataTable, ByVal ROWNO As Double, ByVal sign As Boolean)

        ' Unless MaintainStockItems is "Y", the routine does nothing at all.
        If Setting.MaintainStockItems = "Y" Then
            Dim cmd As OleDbCommand
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            ' The operator is joined into the SQL text because a parameter can carry only values;
            ' with sign False, the text becomes "o_d=o_d-?".
            Dim signn As String = String.Empty
            If sign = True Then
                signn = "+"
            Else
                signn = "-"
            End If
            Dim expr As String = String.Empty
            If ROWNO = 0 Then
                ' Skips rows whose name starts with $$$, @@@ or ###, rows with flg V, X, J, W or
                ' Q, and rows whose mfritem is DELETE or CANCEL.
                expr = "mfritem<>'DELETE' and mfritem<>'CANCEL' and (substring(name,1,3)<>'$$$' and substring(name,1,3)<>'@@@' and substring(name,1,3)<>'###') and flg<>'V' and flg<>'X' and flg<>'J'  and flg<>'W' and flg<>'Q'"
            Else
                ' The mfritem check is dropped here, and ROWNO is appended as text; ROWNO 3 ends
                ' the filter with "misc1=3".
                expr = "(substring(name,1,3)<>'$$$' and substring(name,1,3)<>'@@@' and substring(name,1,3)<>'###') and flg<>'V' and flg<>'X' and flg<>'J' and flg<>'W' and flg<>'Q' and misc1=" & ROWNO
            End If
            Try
                ' Trim lets a padded setting such as " Y" still select the batch path.
                If Trim(Setting.Askbatch) = "Y" Then
                    For Each dr As DataRow In dtDis.Select(expr)
                        ' Only flags "9" and "5" lead to an update; rows with any other flag are
                        ' passed over.
                        If dr("flag") = "9" Then
                            cmd = New OleDbCommand
                            cmd.Connection = cn
                            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                                ' OleDb binds ? markers by position and ignores the parameter
                                ' names, so the values are added in marker order: qty, free, sph,
                                ' cyl, axis, addd, code, batch.
                                cmd.CommandText = "UPDATE probat SET o_d=o_d " & signn & "?, fo_d=fo_d" & signn & "? where sph=? and cyl=? and axis=? and addd=? And code=? And batchno=? "
                                cmd.Parameters.AddWithValue("@o_d", dr("qty"))
                                cmd.Parameters.AddWithValue("@fo_d", dr("free"))
                                cmd.Parameters.AddWithValue("@sph", dr("sph").ToString())
                                cmd.Parameters.AddWithValue("@cyl", dr("cyl").ToString())
                                cmd.Parameters.AddWithValue("@axis", dr("axis").ToString())
                                cmd.Parameters.AddWithValue("@addd", dr("addd").ToString())
                                ' Val turns the code into a number, and a non-numeric code becomes
                                ' 0.
                                cmd.Parameters.AddWithValue("@code", Val(dr("code")))
                                cmd.Parameters.AddWithValue("@bat", dr("batch"))
                            Else
                                ' Without optical power matching, the batch row is located by
                                ' batch number and item code only, so the values are added in the
                                ' order qty, free, batch, code.
                                cmd.CommandText = "UPDATE probat SET o_d=o_d" & signn & "?, fo_d=fo_d" & signn & "? where batchno=? And code=?"
                                cmd.Parameters.AddWithValue("@o_d", dr("qty"))
                                cmd.Parameters.AddWithValue("@fo_d", dr("free"))
                                cmd.Parameters.AddWithValue("@bat", dr("batch"))
                                cmd.Parameters.AddWithValue("@code", Val(dr("code")))
                                If Setting.SizeStockMRPwise = "Y" Then
                                    ' The mrp condition is appended at the end of the text, so its
                                    ' value must be the last parameter added.
                                    cmd.CommandText = cmd.CommandText & " and mrp=? "
                                    cmd.Parameters.AddWithValue("@mrp", Val(dr("mrp")))
                                End If
                            End If
                            ' The connection is opened for each single statement and closed again
                            ' at once, and the same cn object is reused for the next row.
                            cn.Open()
                            cmd.ExecuteNonQuery()
                            cn.Close()
                        ElseIf dr("flag") = "5" Then
                            cmd = New OleDbCommand
                            cmd.Connection = cn
                            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                                ' Mirrors the flag "9" branch but writes to b_d and fb_d, with the
                                ' parameters in the same positional order.
                                cmd.CommandText = "UPDATE probat SET b_d=b_d" & signn & "?, fb_d=fb_d" & signn & "? where sph=? and cyl=? and axis=? and addd=? And code=? And batchno=? "
                                cmd.Parameters.AddWithValue("@b_d", dr("qty"))
                                cmd.Parameters.AddWithValue("@fb_d", dr("free"))
                                cmd.Parameters.AddWithValue("@sph", dr("sph").ToString())
                                cmd.Parameters.AddWithValue("@cyl", dr("cyl").ToString())
                                cmd.Parameters.AddWithValue("@axis", dr("axis").ToString())
                                cmd.Parameters.AddWithValue("@addd", dr("addd").ToString())
                                cmd.Parameters.AddWithValue("@code", Val(dr("code")))
                                cmd.Parameters.AddWithValue("@bat", dr("batch"))
                            Else
                                cmd.CommandText = "UPDATE probat SET b_d=b_d" & signn & "?, fb_d=fb_d" & signn & "? where batchno=? And code=?"
                                cmd.Parameters.AddWithValue("@b_d", dr("qty"))
                                cmd.Parameters.AddWithValue("@fb_d", dr("free"))
                                cmd.Parameters.AddWithValue("@bat", dr("batch"))
                                cmd.Parameters.AddWithValue("@code", Val(dr("code")))
                                If Setting.SizeStockMRPwise = "Y" Then
                                    cmd.CommandText = cmd.CommandText & " and mrp=? "
                                    cmd.Parameters.AddWithValue("@mrp", Val(dr("mrp")))
                                End If
                            End If
                            cn.Open()
                            cmd.ExecuteNonQuery()
                            cn.Close()
                        End If
                    Next
                    ' This second pass over the same filtered rows applies the same amounts to the
                    ' item totals, keyed by code alone, after the batch rows have been updated.
                    For Each dr As DataRow In dtDis.Select(expr)
                        If dr("flag") = "9" Then
                            cmd = New OleDbCommand
                            cmd.Connection = cn
                            cmd.CommandText = "UPDATE items SET o_d=o_d" & signn & "?, fo_d=fo_d" & signn & "? where code=?"
                            cmd.Parameters.AddWithValue("@o_d", dr("qty"))
                            cmd.Parameters.AddWithValue("@fo_d", dr("free"))
                            cmd.Parameters.AddWithValue("@code", Val(dr("code")))
                            cn.Open()
                            cmd.ExecuteNonQuery()
                            cn.Close()
                        ElseIf dr("flag") = "5" Then
                            cmd = New OleDbCommand
                            cmd.Connection = cn
                            cmd.CommandText = "UPDATE items SET b_d=b_d" & signn & "?, fb_d=fb_d" & signn & "? where code=?"
                            cmd.Parameters.AddWithValue("@b_d", dr("qty"))
                            cmd.Parameters.AddWithValue("@fb_d", dr("free"))
                            cmd.Parameters.AddWithValue("@code", Val(dr("code")))
                            cn.Open()
                            cmd.ExecuteNonQuery()
                            cn.Close()
                        End If
                    Next
                Else
                    ' When batch entry is off, only the item totals are changed, using the same
                    ' flag routing as the second pass above.
                    For Each dr As DataRow In dtDis.Select(expr)
                        If dr("flag") = "9" Then
                            cmd = New OleDbCommand
                            cmd.Connection = cn
                            cmd.CommandText = "UPDATE items SET o_d=o_d" & signn & "?, fo_d=fo_d" & signn & "? where code=?"
                            cmd.Parameters.AddWithValue("@o_d", dr("qty"))
                            cmd.Parameters.AddWithValue("@fo_d", dr("free"))
                            cmd.Parameters.AddWithValue("@code", Val(dr("code")))
                            cn.Open()
                            cmd.ExecuteNonQuery()
                            cn.Close()
                        ElseIf dr("flag") = "5" Then
                            cmd = New OleDbCommand
                            cmd.Connection = cn
                            cmd.CommandText = "UPDATE items SET b_d=b_d" & signn & "?, fb_d=fb_d" & signn & "? where code=?"
                            cmd.Parameters.AddWithValue("@b_d", dr("qty"))
                            cmd.Parameters.AddWithValue("@fb_d", dr("free"))
                            cmd.Parameters.AddWithValue("@code", Val(dr("code")))
                            cn.Open()
                            cmd.ExecuteNonQuery()
                            cn.Close()
                        End If
                    Next
                End If
            Catch ex As Exception
                ' The error is shown to the user. No transaction wraps the updates, so the
                ' statements that ran before the failure stay applied.
                MsgBox(ex.ToString)
            Finally
                ' These lines run on both success and failure, releasing the connection whether or
                ' not an exception was shown.
                cn.Close()
                cn.Dispose()
            End Try
        End If

    End Sub

#End Region

End Module
