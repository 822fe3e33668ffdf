' Reopens a saved voucher in the entry form so that it can be modified. VoucherModify reads the
' book code and type of the voucher's first matching row and turns them into meVoucherBook and
' meVoucherType. VoucherModify_LoadList copies every line of the voucher, joined with its ledger
' data, into dtVoucher. It records the first line in MyUserLogBook.OldBook, notes any bank
' reconciliation, and loads the pending adjustment rows into dtOut. LoadList reads meVoucherBook,
' so calling VoucherModify first gives the log record the current book name. Each method opens its
' own OleDb connection and closes it in a Finally block.
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
Imports System.Data.OleDb
Imports WelsaVel.CompanyModule
Imports WavesWhatsApp.MessageService

Partial Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    Public Sub VoucherModify(ByVal voucherNo As Double, Optional ByVal book As String = "")
        Dim mycn As New OleDbConnection
        mycn.ConnectionString = connectionString
        mycn.Open()
        Try
        Dim SqlStr As String
        Dim myds As New DataSet
        ' The voucher number is joined into the SQL text, but the book goes in through a ?
        ' placeholder. OleDb binds placeholders by position, so the "@book" name on the next line
        ' has no effect.
        SqlStr = "select book,type from vouchers WHERE voucher=" & voucherNo & IIf(book.Length > 0, " and book=? ", "")
        Dim da As New OleDbDataAdapter(SqlStr, mycn)
        If book.Length > 0 Then da.SelectCommand.Parameters.AddWithValue("@book", book)
        da.Fill(myds, "voucher")
        Dim mydr As DataRow

        ' If no row matches, meVoucherBook and meVoucherType keep whatever values they already
        ' had.
        If myds.Tables("voucher").Rows.Count > 0 Then
            mydr = myds.Tables("voucher").Rows(0)
            ' Maps the one- or two-letter book code to its display name, and any code not listed
            ' gives "". IIf evaluates every branch, so all of these comparisons run each time.
            meVoucherBook = IIf(mydr("book") = "R", "RECEIPT",
                                                IIf(mydr("book") = "P", "PAYMENT",
                                                    IIf(mydr("book") = "J", "JOURNAL",
                                                        IIf(mydr("book") = "C", "CONTRA",
                                                            IIf(mydr("book") = "D", "DEBIT NOTE",
                                                                IIf(mydr("book") = "E", "CREDIT NOTE",
                                                                    IIf(mydr("book") = "S", "SALES",
                                                                        IIf(mydr("book") = "A", "PURCHASE",
                                                                            IIf(mydr("book") = "I", "INPUT GST",
                                                                                IIf(mydr("book") = "O", "OUTPUT GST",
                                                                                    IIf(mydr("book") = "DS", "DEBIT NOTE SALES",
                                                                                        IIf(mydr("book") = "DP", "DEBIT NOTE PURCHASE",
                                                                                            IIf(mydr("book") = "CS", "CREDIT NOTE SALES",
                                                                                                IIf(mydr("book") = "CP", "CREDIT NOTE PURCHASE",
                                                                                                    IIf(mydr("book") = "RC", "GST REVERSE CHARGE",
                                                                                                        IIf(mydr("book") = "RV", "GST REVERSAL", ""))))))))))))))))
            ' A trimmed type longer than one character gives "I", and anything else gives "A". For
            ' example, "K" gives "A" and "AB" gives "I".
            meVoucherType = IIf(Len(Trim(mydr("type"))) > 1, "I", "A")
        End If
        Finally
            mycn.Close()
        End Try
    End Sub
    Public Sub VoucherModify_LoadList(ByVal voucherNo As Double, Optional ByVal book As String = "", Optional ByVal unid As String = "")
        Dim mycn As New OleDbConnection
        Dim da As OleDbDataAdapter
        Dim sqlstr As String
        Dim dr As DataRow
        mycn.ConnectionString = connectionString
        mycn.Open()
        Try

        ' Reconciliation state is cleared before the loop, so a voucher with no rdate on any line
        ' shows no reconciliation label.
        LblBankReco.Text = ""
        isRecoDate = False

        Dim sql As String = String.Empty
        Dim dsledger As New DataSet
        ' Ledger fields come from ledgername through l.id = v.pcode, and the lines are ordered by
        ' e_no. When both filters are given, the book placeholder comes before the unid
        ' placeholder.
        sql = "Select v.*,l.scode,l.lname,l.balance,l.baltype,l.ref,l.city,L.ordno as lordno,l.mobile,l.confir,L.[TYPE] as ltype from vouchers v,ledgername l" +
            " where v.voucher=" & voucherNo & IIf(book.Length > 0, " and book=? ", "") & IIf(unid.Length > 0, " and unid=? ", "") &
             " and l.id=v.pcode order by v.e_no"
        Dim da_led As New OleDbDataAdapter(sql, mycn)
        ' These parameters must be added in the same order as the ? marks in the SQL above.
        If book.Length > 0 Then da_led.SelectCommand.Parameters.AddWithValue("@book", book)
        If unid.Length > 0 Then da_led.SelectCommand.Parameters.AddWithValue("@unid", unid)
        dsledger = New DataSet
        da_led.Fill(dsledger, "vch")
        Dim i As Integer = 1
        For Each dr In dsledger.Tables("vch").Rows
            ' Rows are appended to dtVoucher, which is not cleared here, so any rows already in it
            ' remain.
            dtVoucher.Rows.Add()
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("e_date") = dr("e_date")
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("vchno") = dr("vchno") & String.Empty
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("voucher") = dr("voucher")
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("unid") = dr("unid")
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("pcode") = dr("pcode")
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("ordno") = dr("lordno")
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("scode") = dr("scode") & String.Empty
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("pname") = dr("lname")
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("city") = dr("city") & String.Empty
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("pcode1") = dr("pcode1")
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("book") = dr("book")
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("type") = dr("type")
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("cd") = dr("cd")
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("remark") = dr("remark")
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("remark1") = dr("remark1")
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("eno") = dr("eno")
            ' Line numbers are rebuilt from 1 in query order, so gaps in the stored e_no values
            ' are closed up.
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("e_no") = i
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("ceby") = dr("ceby")
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("debit") = dr("debit")
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("credit") = dr("credit")
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("balance") = dr("balance")
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("baltype") = dr("baltype")

            If IsDBNull(dr("ref")) Then
                ' A ledger with no ref value defaults to "O".
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("byb") = "O"
            Else
                dtVoucher.Rows(dtVoucher.Rows.Count - 1)("byb") = dr("ref")
            End If

            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("chqno") = dr("chqno") & String.Empty
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("bankn") = dr("bankn") & String.Empty
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("bankb") = dr("bankb") & String.Empty
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("mobile") = dr("mobile") & String.Empty
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("confir") = dr("confir") & String.Empty
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("ltype") = dr("ltype") & String.Empty
            ' Val turns a blank or null no5 into 0. After the loop, myNo5 holds the value from the
            ' last line.
            dtVoucher.Rows(dtVoucher.Rows.Count - 1)("no5") = Val(dr("no5") & String.Empty)
            myNo5 = Val(dr("no5") & String.Empty)
            ' Only the first line feeds the unique id, the old-entry log record and the voucher
            ' number.
            If i = 1 Then
                myUniqueId = dr("unid") & String.Empty

                MyUserLogBook.OldBook.WorkType = "Modify"
                MyUserLogBook.OldBook.Ext = Module1.compid
                MyUserLogBook.OldBook.TranType = meVoucherBook
                MyUserLogBook.OldBook.TranParty = IIf(Trim(dr("scode") & String.Empty).Length > 0, dr("scode") & " ", "") & dr("lname")
                MyUserLogBook.OldBook.TranParty += ", " & dr("city") & String.Empty
                ' For example, a first line with debit 500 and credit 0 logs an amount of 500.
                MyUserLogBook.OldBook.TranAmt = Val(dr("debit")) + Val(dr("credit"))
                MyUserLogBook.OldBook.TranDt = dr("e_date")
                MyUserLogBook.OldBook.TranNo = dr("vchno") & String.Empty
                MyUserLogBook.OldBook.Misc1 = "O"
                MyUserLogBook.OldBook.Misc2 = "Prev"
                MyUserLogBook.OldBook.Voucher = voucherNo
                ' This logs the unid argument, not the row's unid, so it is empty when no unid was
                ' passed.
                MyUserLogBook.OldBook.Unid = unid
                vchno = dr("vchno") & String.Empty
                ' A ceby longer than three characters is decrypted together with cdt. Otherwise
                ' the previous entry user and date are cleared.
                If Len(dr("ceby")) > 3 Then
                    oldEntryBy = EncryptDecrypt.DecryptData(dr("ceby"))
                    oldEntryDate = EncryptDecrypt.DecryptData(dr("cdt") & String.Empty)
                Else
                    oldEntryBy = Nothing
                    oldEntryDate = Nothing
                End If
            End If
            i += 1

            If Not IsDBNull(dr("rdate")) Then
                ' Each line that has an rdate overwrites the label and oldRecoDate, so the last
                ' reconciled line wins.
                LblBankReco.Text = "Reconciled on : " + Format(dr("rdate"), "dd-MMM-yyyy")
                oldRecoDate = Convert.ToDateTime(dr("rdate"))
                isRecoDate = True
            End If

            ' Builds a list of quoted, comma-separated ledger codes without duplicates. The quotes
            ' keep 5 from matching inside 15, so pcodes 5, 7, 5 add "'5','7',", which ends with a
            ' trailing comma.
            If InStr(MyLedgerCodes_ForBalanceUpdate, "'" & dr("pcode") & "'") = 0 Then MyLedgerCodes_ForBalanceUpdate += "'" & dr("pcode") & "',"
        Next

        If meAsDuplicate = True Then
            ' In duplicate mode, pend rows are taken where voucher is 0 instead of this voucher's
            ' own adjustments.
            sqlstr = "Select * from pend where voucher=0  order by vcn"
        Else
            ' Loads pend rows where this voucher is either the original voucher or the adjusting
            ' voucher.
            sqlstr = "Select * from pend where voucher=" & voucherNo & " or adjvoucher=" & voucherNo & "  order by vcn"
        End If
        da = New OleDbDataAdapter(sqlstr, mycn)
        ' dtOut is replaced with a new table rather than added to.
        dtOut = New DataTable
        da.Fill(dtOut)
        Finally
            mycn.Close()
        End Try

        ' AndAlso binds tighter than Or, so this is four book/type pairs. GST details are loaded
        ' only for those pairs, using myBook and myType as already set, after the connection has
        ' closed.
        If (myBook = "I" Or myBook = "O") AndAlso myType = "K" Or
            (myBook = "DS" Or myBook = "CS") AndAlso myType = " S" Or
         (myBook = "DP" Or myBook = "CP") AndAlso myType = " P" Or (myBook = "RC" Or myBook = "RV") AndAlso myType = "Y" Then
            Call get_GSTdetails()
        End If
    End Sub
End Class
