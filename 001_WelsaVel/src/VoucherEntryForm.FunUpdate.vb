' Stores the voucher line being edited on the form into the in-memory table dtVoucher, then resets
' the line's input controls. The line's entry number is di + 1: rows already carrying that e_no
' are overwritten, and if none exist a new row is appended. Party details come from the myParty*
' fields, while amounts, date, cheque and bank values come from the text boxes. The book and type
' codes are derived from the voucher-type text. After a line is stored, funListUpdate("1") is
' called; a line that has no amount on its current side, outside the listed books, is not stored
' and focus returns to txtCD.
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Imports System.Data.OleDb
Imports WelsaVel.DBRepo
Imports MaterialSkin
Imports System.Windows

Partial Friend Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

#Region "UPDATE-ROWS"
    ''' <summary>
    ''' Reads the form state (di, myCurDrCr, myBook, meNewModify) and changes dtVoucher in place;
    ''' nothing is written to a database here.
    ''' </summary>
    Public Sub funUpdate()
        Dim dr As DataRow
        ' And binds tighter than Or, so a line qualifies when its current side has a positive
        ' amount, or when the book is I, O, DS, CS, DP or CP whatever the amounts. Val reads only
        ' leading numeric characters, so "abc" gives 0 and "1,200" gives 1.
        If (myCurDrCr = "Dr" And Val(txtDebit.Text) > 0 Or myCurDrCr = "Cr" And Val(txtCredit.Text) > 0 Or myBook = "I" Or _
        myBook = "O" Or myBook = "DS" Or myBook = "CS" Or myBook = "DP" Or myBook = "CP") Then
            Dim intCount As Integer
            ' Only when the table holds exactly one row is that row's pcode captured into oldid
            ' and its pcode1, cheque and bank columns refreshed; otherwise oldid keeps whatever it
            ' last held.
            If (dtVoucher.Rows.Count = 1) Then
                oldid = dtVoucher.Rows(0)("pcode").ToString
                For Each dr In dtVoucher.Rows
                    dr("pcode1") = myPartyCode
                    dr("chqno") = Trim(txtCheque.Text)
                    dr("bankn") = Trim(txtBankName.Text)
                    dr("bankb") = Trim(txtBankBranch.Text)
                Next
            End If
            ' Counts the rows already stored for this entry; for example, di = 2 gives the filter
            ' "e_no=3".
            intCount = 0
            ' chk if there r records for above entry no.
            For Each dr In dtVoucher.Select("e_no=" + CStr(di + 1))
                intCount = intCount + 1
            Next
            ' A non-zero count means the entry is being edited, so every matching row is rewritten
            ' rather than a duplicate being added.
            If intCount > 0 Then
                ' find all records for above entry no.
                For Each dr In dtVoucher.Select("e_no=" + CStr(di + 1))

                    ' The stored balance is replaced only when the typed party name differs from
                    ' the row's, so re-saving the same party keeps its balance.
                    If Trim(dr("pname")) <> Trim(txtParty.Text) Then
                        dr("balance") = myPartyBalance
                        dr("baltype") = myPartyBalType
                    End If

                    dr("cd") = txtCD.Text
                    dr("vchno") = Trim(txtVchNo.Text)
                    dr("voucher") = myVoucherNo
                    dr("unid") = myUniqueId
                    dr("pcode") = myPartyCode
                    dr("ordno") = myPartyGroup
                    dr("scode") = myPartyScode
                    dr("pname") = myPartyName
                    dr("city") = myPartyCity
                    ' Convert.ToDateTime throws if txtDate.Text cannot be parsed with DateCulture,
                    ' leaving the row partly updated.
                    dr("e_date") = Convert.ToDateTime(txtDate.Text, DateCulture)
                    ' Only one side is kept per row: the other column is forced to 0, so switching
                    ' Dr to Cr clears the old debit.
                    If myCurDrCr = "Cr" Then
                        dr("debit") = 0
                        dr("credit") = Val(txtCredit.Text)
                    Else
                        dr("debit") = Val(txtDebit.Text)
                        dr("credit") = 0
                    End If
                    ' This overwrites the pcode1 value set in the single-row block above with
                    ' oldid.
                    dr("pcode1") = oldid
                    ' New vouchers get the creator stamps (with the time from Get_DateTime); edits
                    ' get the modifier stamps with today's date only.
                    If meNewModify = "new" Then
                        dr("ceby") = currentuserID
                        dr("cedt") = Convert.ToDateTime(Get_DateTime("Date With Time"))
                    Else
                        dr("cmby") = currentuserID
                        dr("cmbdt") = Today.Date
                    End If
                    dr("e_no") = di + 1
                    dr("eno") = di + 1
                    ' Maps the trimmed voucher-type text to a book code, e.g. "DEBIT NOTE SALES"
                    ' gives "DS"; TDS and interest journals share "J" with JOURNAL, and unknown
                    ' text gives "".
                    dr("book") = IIf(Trim(txtVchType.Text) = "RECEIPT", "R", IIf(Trim(txtVchType.Text) = "PAYMENT", "P", IIf(Trim(txtVchType.Text) = "JOURNAL", "J", _
                                 IIf(Trim(txtVchType.Text) = "CONTRA", "C", IIf(Trim(txtVchType.Text) = "DEBIT NOTE", "D", _
                                 IIf(Trim(txtVchType.Text) = "CREDIT NOTE", "E", IIf(Trim(txtVchType.Text) = "SALES", "S", IIf(Trim(txtVchType.Text) = "PURCHASE", "A", IIf(Trim(txtVchType.Text) = "TDS JOURNAL", "J", _
                                 IIf(Trim(txtVchType.Text) = "INPUT GST", "I", IIf(Trim(txtVchType.Text) = "OUTPUT GST", "O", IIf(Trim(txtVchType.Text) = "INTEREST JOURNAL", "J", _
                                 IIf(Trim(txtVchType.Text) = "DEBIT NOTE SALES", "DS", IIf(Trim(txtVchType.Text) = "DEBIT NOTE PURCHASE", "DP", IIf(Trim(txtVchType.Text) = "CREDIT NOTE SALES", "CS", IIf(Trim(txtVchType.Text) = "CREDIT NOTE PURCHASE", "CP", IIf(Trim(txtVchType.Text) = "GST REVERSE CHARGE", "RC", IIf(Trim(txtVchType.Text) = "GST REVERSAL", "RV", _
                                 ""))))))))))))))))))

                    ' Maps the voucher type to a type code; most carry a leading space (RECEIPT
                    ' gives " C"), but the GST types give "K" or "Y" without one. Keep these two
                    ' chains in step with those in the add-row branch.
                    dr("type") = IIf(Trim(txtVchType.Text) = "RECEIPT", " C", IIf(Trim(txtVchType.Text) = "PAYMENT", " G", IIf(Trim(txtVchType.Text) = "JOURNAL", " Z", _
                                 IIf(Trim(txtVchType.Text) = "CONTRA", " D", IIf(Trim(txtVchType.Text) = "DEBIT NOTE", " B", IIf(Trim(txtVchType.Text) = "CREDIT NOTE", " F", _
                                 IIf(Trim(txtVchType.Text) = "SALES", " A", IIf(Trim(txtVchType.Text) = "PURCHASE", " E", IIf(Trim(txtVchType.Text) = "TDS JOURNAL", " Z", IIf(Trim(txtVchType.Text) = "INTEREST JOURNAL", " Z", IIf(Trim(txtVchType.Text) = "INPUT GST", "K", IIf(Trim(txtVchType.Text) = "OUTPUT GST", "K", IIf(Trim(txtVchType.Text) = "DEBIT NOTE SALES", " S", _
                                 IIf(Trim(txtVchType.Text) = "DEBIT NOTE PURCHASE", " P", IIf(Trim(txtVchType.Text) = "CREDIT NOTE SALES", " S", IIf(Trim(txtVchType.Text) = "CREDIT NOTE PURCHASE", " P", IIf(Trim(txtVchType.Text) = "GST REVERSE CHARGE", "Y", IIf(Trim(txtVchType.Text) = "GST REVERSAL", "Y", _
                                 ""))))))))))))))))))
                    ' Remarks are stored trimmed and upper-cased; cheque and bank fields are
                    ' trimmed only.
                    dr("remark") = UCase(Trim(txtRemark1.Text))
                    dr("remark1") = UCase(Trim(txtRemark2.Text))
                    dr("chqno") = Trim(txtCheque.Text)
                    dr("bankn") = Trim(txtBankName.Text)
                    dr("bankb") = Trim(txtBankBranch.Text)
                    dr("byb") = myPartyBalancingMethod
                    dr("mobile") = myPartyMobile
                    dr("confir") = myPartyContact

                    ' For the first entry of a petrol-pump company's receipt, get_Gene1 runs once
                    ' per matching row. This compares the untrimmed text, unlike the mappings
                    ' above.
                    If di + 1 = 1 Then
                        If InStr(comptype, "PETROL PUMP") > 0 Then
                            If txtVchType.Text = "RECEIPT" Then
                                get_Gene1()
                            End If
                        End If
                    End If
                Next
            Else
                ' add row
                dtVoucher.Rows.Add()
                ' Rows.Add() appends at the end, so the new row is always at index Count - 1.
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("cd") = txtCD.Text
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("vchno") = Trim(txtVchNo.Text)
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("voucher") = myVoucherNo
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("unid") = myUniqueId
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("pcode") = myPartyCode
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("ordno") = myPartyGroup
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("scode") = myPartyScode
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("pname") = myPartyName
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("city") = myPartyCity
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("e_date") = Convert.ToDateTime(txtDate.Text, DateCulture)
                If myCurDrCr = "Cr" Then
                    dtVoucher.Rows(dtVoucher.Rows.Count - 1)("debit") = 0
                    dtVoucher.Rows(dtVoucher.Rows.Count - 1)("credit") = Val(txtCredit.Text)
                Else
                    dtVoucher.Rows(dtVoucher.Rows.Count - 1)("debit") = Val(txtDebit.Text)
                    dtVoucher.Rows(dtVoucher.Rows.Count - 1)("credit") = 0
                End If
                ' Uses oldid as it stands after the single-row block, which may be from an earlier
                ' call.
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("pcode1") = oldid
                ' A new row receives both creator and modifier stamps, each set to the current
                ' user and today's date.
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("ceby") = currentuserID
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("cedt") = Today.Date
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("cmby") = currentuserID
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("cmbdt") = Today.Date
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("e_no") = di + 1
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("eno") = di + 1
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("book") = IIf(Trim(txtVchType.Text) = "RECEIPT", "R", IIf(Trim(txtVchType.Text) = "PAYMENT", "P", IIf(Trim(txtVchType.Text) = "JOURNAL", "J", _
                                   IIf(Trim(txtVchType.Text) = "CONTRA", "C", IIf(Trim(txtVchType.Text) = "DEBIT NOTE", "D", _
                                 IIf(Trim(txtVchType.Text) = "CREDIT NOTE", "E", IIf(Trim(txtVchType.Text) = "SALES", "S", IIf(Trim(txtVchType.Text) = "PURCHASE", "A", IIf(Trim(txtVchType.Text) = "TDS JOURNAL", "J", IIf(Trim(txtVchType.Text) = "INTEREST JOURNAL", "J", _
                                 IIf(Trim(txtVchType.Text) = "INPUT GST", "I", IIf(Trim(txtVchType.Text) = "OUTPUT GST", "O", IIf(Trim(txtVchType.Text) = "DEBIT NOTE SALES", "DS", IIf(Trim(txtVchType.Text) = "DEBIT NOTE PURCHASE", "DP", IIf(Trim(txtVchType.Text) = "CREDIT NOTE SALES", "CS", IIf(Trim(txtVchType.Text) = "CREDIT NOTE PURCHASE", "CP", IIf(Trim(txtVchType.Text) = "GST REVERSE CHARGE", "RC", IIf(Trim(txtVchType.Text) = "GST REVERSAL", "RV", _
                                 ""))))))))))))))))))

                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("type") = IIf(Trim(txtVchType.Text) = "RECEIPT", " C", IIf(Trim(txtVchType.Text) = "PAYMENT", " G", IIf(Trim(txtVchType.Text) = "JOURNAL", " Z", _
                             IIf(Trim(txtVchType.Text) = "CONTRA", " D", IIf(Trim(txtVchType.Text) = "DEBIT NOTE", " B", IIf(Trim(txtVchType.Text) = "CREDIT NOTE", " F", _
                             IIf(Trim(txtVchType.Text) = "SALES", " A", IIf(Trim(txtVchType.Text) = "PURCHASE", " E", IIf(Trim(txtVchType.Text) = "TDS JOURNAL", " Z", _
                             IIf(Trim(txtVchType.Text) = "INTEREST JOURNAL", " Z", IIf(Trim(txtVchType.Text) = "INPUT GST", "K", IIf(Trim(txtVchType.Text) = "OUTPUT GST", "K", IIf(Trim(txtVchType.Text) = "DEBIT NOTE SALES", " S", _
                             IIf(Trim(txtVchType.Text) = "DEBIT NOTE PURCHASE", " P", IIf(Trim(txtVchType.Text) = "CREDIT NOTE SALES", " S", IIf(Trim(txtVchType.Text) = "CREDIT NOTE PURCHASE", " P", IIf(Trim(txtVchType.Text) = "GST REVERSE CHARGE", "Y", IIf(Trim(txtVchType.Text) = "GST REVERSAL", "Y", _
                             ""))))))))))))))))))
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("remark") = UCase(Trim(txtRemark1.Text))
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("remark1") = UCase(Trim(txtRemark2.Text))
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("chqno") = Trim(txtCheque.Text)
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("bankn") = Trim(txtBankName.Text)
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("bankb") = Trim(txtBankBranch.Text)
                ' Unlike the edit branch, balance and balance type are always written for a new
                ' row.
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("balance") = myPartyBalance
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("baltype") = myPartyBalType
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("byb") = myPartyBalancingMethod
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("mobile") = myPartyMobile
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("confir") = myPartyContact

                ' Same petrol-pump receipt hook as in the edit branch, run here exactly once.
                If di + 1 = 1 Then
                    If InStr(comptype, "PETROL PUMP") > 0 Then
                        If txtVchType.Text = "RECEIPT" Then
                            get_Gene1()
                        End If
                    End If

                End If
            End If
            ' After storing, the amount, cheque, bank and party inputs are cleared and hidden so
            ' the next line starts empty.
            txtDebit.Text = "0.00"
            txtCredit.Text = "0.00"
            txtCheque.Text = ""
            txtBankName.Text = String.Empty
            txtBankBranch.Text = String.Empty
            lblBalance.Text = ""
            txtParty.Text = ""
            txtDebit.Visible = False
            txtCredit.Visible = False
            lblBalance.Visible = False
            txtParty.Visible = False
            txtCD.Visible = False
            ' Refreshes the displayed list after dtVoucher has been changed.
            funListUpdate("1")
        Else
            ' A line that fails the check is discarded: amounts and party are cleared, cheque and
            ' bank text is kept, and focus returns to the Dr/Cr field.
            txtDebit.Text = "0.00"
            txtCredit.Text = "0.00"
            lblBalance.Text = ""
            txtParty.Text = ""
            txtDebit.Visible = False
            txtCredit.Visible = False
            lblBalance.Visible = False
            txtParty.Visible = False
            txtCD.Focus()
        End If
    End Sub
#End Region
End Class
