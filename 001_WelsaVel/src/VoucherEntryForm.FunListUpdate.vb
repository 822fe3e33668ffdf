' Rebuilds the voucher grid from the in-memory voucher table, showing each entry's party balance
' after applying that entry, and then moves input focus to whatever the user must do next.
' funListUpdate fills DGV from dtVoucher in E_NO order, keeps the running debit and credit totals
' in ctot and dtot, and uses meNewModify, meAsDuplicate, meAsPDC and the row index di to pick the
' next step. That step is either the remark boxes, the next existing row, or a new blank row
' preset to the side that would balance the voucher. FunUpdate_Copy first stamps every table row
' with the header values and codes derived from the voucher type, then calls funListUpdate to
' redraw.
Imports WavesWhatsApp
Imports Newtonsoft.Json

Partial Friend Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    Public Sub funListUpdate(Optional loadType As String = "1")
        Try
            ' The grid and both totals are rebuilt from scratch on every call, so earlier grid
            ' edits not stored back in dtVoucher are lost.
            DGV.Rows.Clear()
            ctot = 0
            dtot = 0
            For Each dr As DataRow In dtVoucher.Select("", "E_NO")
                DGV.Rows.Add(1)
                DGV.Item("cd", DGV.Rows.Count - 1).Value = dr("cd")
                DGV.Item("vchno", DGV.Rows.Count - 1).Value = dr("vchno")
                DGV.Item("voucher", DGV.Rows.Count - 1).Value = dr("voucher")
                DGV.Item("e_date", DGV.Rows.Count - 1).Value = dr("e_date")
                DGV.Item("pcode", DGV.Rows.Count - 1).Value = dr("pcode")
                DGV.Item("ordno", DGV.Rows.Count - 1).Value = dr("ordno")
                DGV.Item("pcode1", DGV.Rows.Count - 1).Value = dr("pcode1")
                DGV.Item("book", DGV.Rows.Count - 1).Value = dr("book")
                DGV.Item("type", DGV.Rows.Count - 1).Value = dr("type")
                DGV.Item("pname", DGV.Rows.Count - 1).Value = dr("pname")
                DGV.Item("city", DGV.Rows.Count - 1).Value = dr("city") & String.Empty
                ' Amounts that are zero or negative are shown blank, so Val of that cell later
                ' gives 0 and the balance stays at the stored ledger balance.
                DGV.Item("debit", DGV.Rows.Count - 1).Value = IIf(Val(dr("debit")) > 0, Format(dr("debit"), "0." & New String("0", setupmodule.Setting.Deci)), "")
                DGV.Item("credit", DGV.Rows.Count - 1).Value = IIf(Val(dr("credit")) > 0, Format(dr("credit"), "0." & New String("0", setupmodule.Setting.Deci)), "")
                ' Any cd other than "Dr" is handled as a credit line. The shown balance is the
                ' stored balance with this line's amount applied. If baltype is neither "Dr" nor
                ' "Cr", the balance cells stay empty.
                If dr("cd") = "Dr" Then
                    If dr("baltype") = "Dr" Then
                        DGV.Item("balance", DGV.Rows.Count - 1).Value = Format(dr("balance") + Val(DGV.Item("debit", DGV.Rows.Count - 1).Value), "0." & New String("0", setupmodule.Setting.Deci))
                        DGV.Item("baltype", DGV.Rows.Count - 1).Value = "Dr"
                        DGV.Item("balance", DGV.Rows.Count - 1).Value = Format(Math.Abs(Val(DGV.Item("balance", DGV.Rows.Count - 1).Value)), "0." & New String("0", setupmodule.Setting.Deci))
                    ElseIf dr("baltype") = "Cr" Then
                        ' A debit against a credit balance can cross zero. For balance 500 Cr with
                        ' debit 800, 500 - 800 = -300 becomes 300 Dr. An exact 0 is marked Cr.
                        DGV.Item("balance", DGV.Rows.Count - 1).Value = Format(dr("balance") - Val(DGV.Item("debit", DGV.Rows.Count - 1).Value), "0." & New String("0", setupmodule.Setting.Deci))
                        If Val(DGV.Item("balance", DGV.Rows.Count - 1).Value) < 0 Then DGV.Item("baltype", DGV.Rows.Count - 1).Value = "Dr" Else DGV.Item("baltype", DGV.Rows.Count - 1).Value = "Cr"
                        DGV.Item("balance", DGV.Rows.Count - 1).Value = Format(Math.Abs(Val(DGV.Item("balance", DGV.Rows.Count - 1).Value)), "0." & New String("0", setupmodule.Setting.Deci))
                    End If
                Else
                    If dr("baltype") = "Dr" Then
                        ' A credit against a debit balance works the same way. For 500 Dr with
                        ' credit 200 the result is 300 Dr, and an exact 0 falls to the Else branch
                        ' as Cr.
                        DGV.Item("balance", DGV.Rows.Count - 1).Value = Format(dr("balance") - Val(DGV.Item("credit", DGV.Rows.Count - 1).Value), "0." & New String("0", setupmodule.Setting.Deci))
                        If Val(DGV.Item("balance", DGV.Rows.Count - 1).Value) > 0 Then DGV.Item("baltype", DGV.Rows.Count - 1).Value = "Dr" Else DGV.Item("baltype", DGV.Rows.Count - 1).Value = "Cr"
                        DGV.Item("balance", DGV.Rows.Count - 1).Value = Format(Math.Abs(Val(DGV.Item("balance", DGV.Rows.Count - 1).Value)), "0." & New String("0", setupmodule.Setting.Deci))
                    ElseIf dr("baltype") = "Cr" Then
                        DGV.Item("balance", DGV.Rows.Count - 1).Value = Format(dr("balance") + Val(DGV.Item("credit", DGV.Rows.Count - 1).Value), "0." & New String("0", setupmodule.Setting.Deci))
                        DGV.Item("baltype", DGV.Rows.Count - 1).Value = "Cr"
                        DGV.Item("balance", DGV.Rows.Count - 1).Value = Format(Math.Abs(Val(DGV.Item("balance", DGV.Rows.Count - 1).Value)), "0." & New String("0", setupmodule.Setting.Deci))
                    End If
                End If
                ' lbal and lbalt keep the stored balance before this entry, unlike the adjusted
                ' balance and baltype cells above.
                DGV.Item("lbal", DGV.Rows.Count - 1).Value = dr("balance")
                DGV.Item("lbalt", DGV.Rows.Count - 1).Value = dr("baltype")
                DGV.Item("byb", DGV.Rows.Count - 1).Value = dr("byb")
                DGV.Item("remark", DGV.Rows.Count - 1).Value = dr("remark")
                DGV.Item("remark1", DGV.Rows.Count - 1).Value = dr("remark1")
                DGV.Item("chqno", DGV.Rows.Count - 1).Value = dr("chqno")
                DGV.Item("bankn", DGV.Rows.Count - 1).Value = dr("bankn")
                DGV.Item("bankb", DGV.Rows.Count - 1).Value = dr("bankb")
                DGV.Item("e_no", DGV.Rows.Count - 1).Value = dr("e_no")
                DGV.Item("eno", DGV.Rows.Count - 1).Value = dr("eno")
                DGV.Item("ceby", DGV.Rows.Count - 1).Value = dr("ceby")
                DGV.Item("mobile", DGV.Rows.Count - 1).Value = dr("mobile")
                DGV.Item("confir", DGV.Rows.Count - 1).Value = dr("confir")
                ' Each step is rounded to the configured decimals, so comparing dtot with ctot
                ' below is not upset by floating-point leftovers.
                ctot = Math.Round(ctot + Val(dr("credit")), setupmodule.Setting.Deci)
                dtot = Math.Round(dtot + Val(dr("debit")), setupmodule.Setting.Deci)
            Next
            ' The total labels always show two decimals, whatever Deci is set to.
            lblTotalDr.Text = Format(Val(dtot), "0.00")
            lblTotalCr.Text = Format(Val(ctot), "0.00")
            ' A new voucher that balances goes straight to the remarks. Otherwise a blank row is
            ' added, di points at it, and txtCD is preset to the missing side, so dtot 1000
            ' against ctot 400 gives "Cr".
            If meNewModify = "new" And meAsDuplicate = False Then
                If dtot = ctot Then
                    txtRemark1.Enabled = True
                    txtRemark2.Enabled = True
                    txtRemark1.Focus()
                    SendKeys.Send("{Home}")
                Else
                    If dtot > ctot Then
                        DGV.Rows.Add()
                        di = DGV.Rows.Count - 1
                        DGV.Item("cd", DGV.Rows.Count - 1).Value = ""
                        txtCD.Text = "Cr"
                    Else
                        DGV.Rows.Add()
                        di = DGV.Rows.Count - 1
                        DGV.Item("cd", DGV.Rows.Count - 1).Value = ""
                        txtCD.Text = "Dr"
                    End If
                    ' DGV_SelectionChanged is called only after di has been moved to the new row.
                    DGV_SelectionChanged()
                    txtCD.Visible = True
                    txtCD.Focus()

                End If
            ElseIf meNewModify = "modify" Then
                ' For a two-line voucher where the first line was just edited, the second line
                ' gets the first line's amount on the opposite side. The value is written to both
                ' dtVoucher and the grid so a later rebuild shows the same figure. ctot and dtot
                ' were summed before this copy.
                If DGV.Rows.Count = 2 And di = 0 Then
                    If DGV.Item("cd", 0).Value = "Dr" Then
                        dtVoucher.Rows(1)("credit") = Format(Val(DGV.Item("debit", 0).Value), "0." & New String("0", setupmodule.Setting.Deci))
                        DGV.Item("credit", 1).Value = Format(Val(DGV.Item("debit", 0).Value), "0." & New String("0", setupmodule.Setting.Deci))
                    ElseIf DGV.Item("cd", 0).Value = "Cr" Then
                        dtVoucher.Rows(1)("debit") = Format(Val(DGV.Item("credit", 0).Value), "0." & New String("0", setupmodule.Setting.Deci))
                        DGV.Item("debit", 1).Value = Format(Val(DGV.Item("credit", 0).Value), "0." & New String("0", setupmodule.Setting.Deci))
                    End If
                End If
                ' When meAsPDC is "Y", editing skips straight to the remarks without visiting the
                ' remaining rows.
                If meAsPDC IsNot Nothing AndAlso meAsPDC = "Y" Then
                    txtRemark1.Enabled = True
                    txtRemark2.Enabled = True
                    txtRemark1.Focus()
                    SendKeys.Send("{Home}")
                Else
                    ' Otherwise editing steps to the next row, loading its side into txtCD. Only
                    ' after the last row is reached is the balance check used to choose between
                    ' the remarks and a new row.
                    If di < DGV.Rows.Count - 1 Then
                        di += 1
                        txtCD.Text = DGV.Item("cd", di).Value
                        DGV_SelectionChanged()
                        txtCD.Visible = True
                        txtCD.Focus()
                    Else
                        If dtot = ctot Then
                            txtRemark1.Enabled = True
                            txtRemark2.Enabled = True
                            txtRemark1.Focus()
                            SendKeys.Send("{Home}")
                        Else
                            If dtot > ctot Then
                                DGV.Rows.Add()
                                di = DGV.Rows.Count - 1
                                DGV.Item("cd", DGV.Rows.Count - 1).Value = ""
                                txtCD.Text = "Cr"
                            Else
                                DGV.Rows.Add()
                                di = DGV.Rows.Count - 1
                                DGV.Item("cd", DGV.Rows.Count - 1).Value = ""
                                txtCD.Text = "Dr"
                            End If
                            DGV_SelectionChanged()
                            txtCD.Visible = True
                            txtCD.Focus()
                        End If
                    End If
                End If
            ElseIf meAsDuplicate = True Then
                panelHeader.Enabled = False
                If di < DGV.Rows.Count - 1 Then
                    di += 1
                    txtCD.Text = DGV.Item("cd", di).Value
                    DGV_SelectionChanged()
                    txtCD.Visible = True
                    txtCD.Focus()
                Else
                    If dtot = ctot Then
                        txtRemark1.Enabled = True
                        txtRemark2.Enabled = True
                        txtRemark1.Focus()
                        SendKeys.Send("{Home}")
                    Else
                        If dtot > ctot Then
                            DGV.Rows.Add()
                            di = DGV.Rows.Count - 1
                            DGV.Item("cd", DGV.Rows.Count - 1).Value = ""
                            txtCD.Text = "Cr"
                        Else
                            DGV.Rows.Add()
                            di = DGV.Rows.Count - 1
                            DGV.Item("cd", DGV.Rows.Count - 1).Value = ""
                            txtCD.Text = "Dr"
                        End If
                        DGV_SelectionChanged()
                        txtCD.Visible = True
                        txtCD.Focus()
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure during the rebuild or focus handling is shown in full to the user and
            ' not passed on, so a partly filled grid can remain.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Stamps every row of the voucher with the current header values, so all lines share one
    ''' voucher number, unique id, date, creator and type codes, and then redraws the grid.
    ''' Convert.ToDateTime throws if txtDate cannot be parsed with DateCulture. That happens outside
    ''' any Try here, so the exception reaches the caller before the redraw.
    ''' </summary>
    Public Sub FunUpdate_Copy()
        Dim dtr As DataRow
        For Each dtr In dtVoucher.Rows
            dtr("vchno") = Trim(txtVchNo.Text)
            dtr("voucher") = myVoucherNo
            dtr("unid") = myUniqueId
            dtr("e_date") = Convert.ToDateTime(txtDate.Text, DateCulture)
            dtr("ceby") = currentuserID
            ' The creation date is always today, whatever txtDate holds.
            dtr("cedt") = Today.Date
            ' Maps the trimmed voucher type text to a book code, for example "DEBIT NOTE SALES"
            ' gives "DS". "TDS JOURNAL" and "INTEREST JOURNAL" share "J" with "JOURNAL", and any
            ' unlisted type gives an empty string. The match is exact and case-sensitive.
            dtr("book") = IIf(Trim(txtVchType.Text) = "RECEIPT", "R", IIf(Trim(txtVchType.Text) = "PAYMENT", "P", IIf(Trim(txtVchType.Text) = "JOURNAL",
                          "J", IIf(Trim(txtVchType.Text) = "CONTRA", "C", IIf(Trim(txtVchType.Text) = "DEBIT NOTE", "D", IIf(Trim(txtVchType.Text) = "CREDIT NOTE", "E",
                          IIf(Trim(txtVchType.Text) = "SALES", "S", IIf(Trim(txtVchType.Text) = "PURCHASE", "A", IIf(Trim(txtVchType.Text) = "TDS JOURNAL", "J", IIf(Trim(txtVchType.Text) = "INTEREST JOURNAL", "J", IIf(Trim(txtVchType.Text) = "INPUT GST", "I", IIf(Trim(txtVchType.Text) = "OUTPUT GST", "O", IIf(Trim(txtVchType.Text) = "DEBIT NOTE SALES", "DS", IIf(Trim(txtVchType.Text) = "DEBIT NOTE PURCHASE", "DP", IIf(Trim(txtVchType.Text) = "CREDIT NOTE SALES", "CS", IIf(Trim(txtVchType.Text) = "CREDIT NOTE PURCHASE", "CP", IIf(Trim(txtVchType.Text) = "GST REVERSE CHARGE", "RC", IIf(Trim(txtVchType.Text) = "GST REVERSAL", "RV", ""))))))))))))))))))
            ' The type code is mapped separately, and most values carry a leading space. "INPUT
            ' GST" and "OUTPUT GST" both give "K", and both GST reverse types give "Y", with no
            ' space. "CREDIT NOTE SALES" gives " S", the same as "DEBIT NOTE SALES".
            dtr("type") = IIf(Trim(txtVchType.Text) = "RECEIPT", " C", IIf(Trim(txtVchType.Text) = "PAYMENT", " G", IIf(Trim(txtVchType.Text) = "JOURNAL", " Z",
                          IIf(Trim(txtVchType.Text) = "CONTRA", " D", IIf(Trim(txtVchType.Text) = "DEBIT NOTE", " B", IIf(Trim(txtVchType.Text) = "CREDIT NOTE", " F", IIf(Trim(txtVchType.Text) = "SALES", " A",
                          IIf(Trim(txtVchType.Text) = "PURCHASE", " E", IIf(Trim(txtVchType.Text) = "TDS JOURNAL", " Z", IIf(Trim(txtVchType.Text) = "INTEREST JOURNAL", " Z", IIf(Trim(txtVchType.Text) = "INPUT GST", "K", IIf(Trim(txtVchType.Text) = "OUTPUT GST", "K", IIf(Trim(txtVchType.Text) = "DEBIT NOTE SALES", " S", IIf(Trim(txtVchType.Text) = "DEBIT NOTE PURCHASE", " P", IIf(Trim(txtVchType.Text) = "CREDIT NOTE SALES", " S", IIf(Trim(txtVchType.Text) = "CREDIT NOTE PURCHASE", " P", IIf(Trim(txtVchType.Text) = "GST REVERSE CHARGE", "Y", IIf(Trim(txtVchType.Text) = "GST REVERSAL", "Y", ""))))))))))))))))))
        Next
        ' Redraws the grid and runs its focus logic using the freshly stamped rows.
        funListUpdate()
    End Sub


End Class
