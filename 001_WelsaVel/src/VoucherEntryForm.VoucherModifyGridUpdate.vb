' Rebuilds the voucher-entry grid DGV from the rows of dtVoucher when an existing voucher is
' opened for change. The first voucher row sets the party's balancing method, code and ledger
' type. Just before the second row is added, if that method is "B", the party's outstanding bill
' references are read from dtOut after calling Get_OutStanding and placed in the grid. Every
' voucher row is then copied column by column into the grid, the header text boxes are refilled,
' and running debit and credit totals feed the total labels.
Imports Newtonsoft.Json
Imports CaldaTro.Common
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports TaxProEInvoice.Common.API
Imports TaxProEWB.API
Imports WavesWhatspp
Imports WavesControlsLib
Partial Friend Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    Public Sub VoucherModify_GridUpdate()
        Try

            ' i counts voucher rows already added: row 0 supplies the party settings, and the
            ' outstanding block runs only at i = 1, so reference rows land between the first and
            ' second voucher lines.
            Dim i As Integer = 0
            ' Grid and totals are reset so that calling this again does not stack rows or double
            ' the totals.
            DGV.Rows.Clear()
            ctot = 0 : dtot = 0

            For Each dr As DataRow In dtVoucher.Rows

                If i = 1 And myPartyBalancingMethod = "B" Then

                    Get_OutStanding(myPartyCode)

                    ' An empty filter with sort "ddate" returns every outstanding row, oldest
                    ' first.
                    Dim oDArr As DataRow() = dtOut.Select("", "ddate")
                    For Each dro As DataRow In oDArr

                        DGV.Rows.Add()
                        Dim strRef As String = String.Empty
                        Dim dd As String = Format(Convert.ToDateTime(dro("ddate"), DateCulture), "dd-MM-yy")
                        ' Except for SALES and PURCHASE, the shown date becomes the date of the
                        ' myDt row whose voucher equals adjvoucher. If several rows match, the
                        ' last one wins, and if none match, the row's own date stays.
                        If txtVchType.Text <> "SALES" And txtVchType.Text <> "PURCHASE" Then
                            Dim agstDr As DataRow() = myDt.Select("voucher=" & dro("adjvoucher"))
                            For Each dra As DataRow In agstDr
                                dd = Format(Convert.ToDateTime(dra("ddate"), DateCulture), "dd-MM-yy")
                            Next
                        End If

                        ' A wide screen packs the reference, date and amount into the pname cell.
                        ' A narrow one splits them into the pname, city and balance cells.
                        If mainwidth > 1200 Then
                            If dro("voucher") = myVoucherNo Then
                                ' The reference is vcn for rows of the current voucher and remark
                                ' otherwise, cut to 14 characters and padded to 14. The amount is
                                ' right-aligned in 12 characters. For example, with Deci 2 and
                                ' final -1500.5 it becomes "1500.50", which is 7 characters, so 5
                                ' spaces go before it.
                                DGV.Item("pname", DGV.Rows.Count - 1).Value = Trim(IIf(dro("type") = "A", "Adjst.In", "New.Ref.") & " " & Mid(dro("vcn"), 1, 14) & Space(14 - Len(Trim(Mid(dro("vcn"), 1, 14)))) & " Date: " & dd & "  " & Space(12 - Len(Format(Val(Math.Abs(dro("final"))), "0." & New String("0", setting.Deci)))) & Format(Val(Math.Abs(dro("final"))), "0." & New String("0", setting.Deci)))
                            Else
                                DGV.Item("pname", DGV.Rows.Count - 1).Value = Trim(IIf(dro("type") = "A", "Adjst.In", "New.Ref.") & " " & Mid(Trim(dro("remark") & String.Empty), 1, 14) & Space(14 - Len(Trim(Mid(Trim(dro("remark") & String.Empty), 1, 14)))) & " Date: " & dd & "  " & Space(12 - Len(Format(Val(Math.Abs(dro("final"))), "0." & New String("0", setting.Deci)))) & Format(Val(Math.Abs(dro("final"))), "0." & New String("0", setting.Deci)))
                            End If
                        Else
                            If dro("voucher") = myVoucherNo Then
                                DGV.Item("pname", DGV.Rows.Count - 1).Value = Trim(IIf(dro("type") = "A", "Adjst.In", "New.Ref.") & " " & Mid(dro("vcn"), 1, 14))
                            Else
                                DGV.Item("pname", DGV.Rows.Count - 1).Value = Trim(IIf(dro("type") = "A", "Adjst.In", "New.Ref.") & " " & Mid(Trim(dro("remark") & String.Empty), 1, 14))
                            End If
                            DGV.Item("city", DGV.Rows.Count - 1).Value = dd
                            DGV.Item("balance", DGV.Rows.Count - 1).Value = Format(Val(Math.Abs(dro("final"))), "0." & New String("0", setting.Deci))
                        End If

                        ' Reference rows get e_no -1, while voucher rows below copy e_no from the
                        ' data.
                        DGV.Item("e_no", DGV.Rows.Count - 1).Value = -1
                        DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.Font = New Font("Courier New", 12, FontStyle.Bold)
                        If dro("type") = "A" Then
                            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red
                        Else
                            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red
                        End If

                    Next

                ElseIf i = 0 Then
                    ' Runs on the first row only, so the i = 1 check above tests the first row's
                    ' byb.
                    myPartyBalancingMethod = dr("byb")
                    myPartyCode = dr("pcode")
                    myPartyLedgerType = dr("ltype")

                End If

                DGV.Rows.Add()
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
                ' A zero or negative debit or credit shows as blank. A debit of 250 with Deci 2
                ' shows as "250.00".
                DGV.Item("debit", DGV.Rows.Count - 1).Value = IIf(Val(dr("debit")) > 0, Format(dr("debit"), "0." & New String("0", setting.Deci)), "")
                DGV.Item("credit", DGV.Rows.Count - 1).Value = IIf(Val(dr("credit")) > 0, Format(dr("credit"), "0." & New String("0", setting.Deci)), "")
                DGV.Item("balance", DGV.Rows.Count - 1).Value = Format(Val(dr("balance") & String.Empty), "0." & New String("0", setting.Deci))
                DGV.Item("baltype", DGV.Rows.Count - 1).Value = dr("baltype")
                ' lbal and lbalt keep the raw balance and type, while balance holds the formatted
                ' text.
                DGV.Item("lbal", DGV.Rows.Count - 1).Value = dr("balance")
                DGV.Item("lbalt", DGV.Rows.Count - 1).Value = dr("baltype")
                DGV.Item("byb", DGV.Rows.Count - 1).Value = dr("byb")
                DGV.Item("remark", DGV.Rows.Count - 1).Value = dr("remark")
                DGV.Item("remark1", DGV.Rows.Count - 1).Value = dr("remark1")
                DGV.Item("e_no", DGV.Rows.Count - 1).Value = dr("e_no")
                DGV.Item("eno", DGV.Rows.Count - 1).Value = dr("eno")
                DGV.Item("ceby", DGV.Rows.Count - 1).Value = dr("ceby")
                DGV.Item("cedt", DGV.Rows.Count - 1).Value = dr("cedt")
                DGV.Item("cmby", DGV.Rows.Count - 1).Value = dr("cmby")
                DGV.Item("cmbdt", DGV.Rows.Count - 1).Value = dr("cmbdt")
                DGV.Item("chqno", DGV.Rows.Count - 1).Value = dr("chqno")
                DGV.Item("bankn", DGV.Rows.Count - 1).Value = dr("bankn") & String.Empty
                DGV.Item("bankb", DGV.Rows.Count - 1).Value = dr("bankb") & String.Empty
                DGV.Item("mobile", DGV.Rows.Count - 1).Value = dr("mobile")
                DGV.Item("confir", DGV.Rows.Count - 1).Value = dr("confir")

                ' The header fields are overwritten on every row, so the last row's date and
                ' remarks remain. The voucher number is shown only for type "A" when the voucher
                ' is not being duplicated.
                txtDate.Text = Format(dr("e_date"), "dd-MM-yyyy")
                If meVoucherType = "A" And meAsDuplicate = False Then txtVchNo.Text = dr("vchno")
                txtRemark1.Text = dr("remark") & String.Empty
                txtRemark2.Text = dr("remark1") & String.Empty
                ' The totals are rounded to setting.Deci places after each addition, so rounding
                ' does not build up across rows.
                ctot = Math.Round(ctot + Val(dr("credit")), setting.Deci)
                dtot = Math.Round(dtot + Val(dr("debit")), setting.Deci)

                i = i + 1

            Next
            ' The labels always show two decimals, whatever setting.Deci is.
            lblTotalDr.Text = Format(Val(dtot), "0.00")
            lblTotalCr.Text = Format(Val(ctot), "0.00")
        Catch ex As Exception
            ' Any failure is shown in full in a message box, and the grid keeps whatever rows were
            ' added before the error.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
