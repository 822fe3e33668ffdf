' Saves the voucher lines being edited in the form as one accounting voucher and then runs the
' follow-up work that depends on a successful save. Save_Records first fixes the voucher number
' and links each line's pcode1 to its counter ledger. It then builds one AccountVoucherClass per
' dtVoucher row, optionally adds two extra balancing rows and GST detail rows, and passes the
' whole AccountVoucherWithGstClass to SaveMyDataAsync on a background task. Only when that returns
' True does it refresh ledger balances through background workers, write the log book, update
' server status and send notifications. The comma-separated ledger code list in
' MyLedgerCodes_ForBalanceUpdate is built during the row loop and is trimmed, used and then
' cleared.
Imports System.Data.OleDb
Imports System.ComponentModel

Partial Friend Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the Boolean result of SaveMyDataAsync, or False when that save fails or when an
    ''' exception is caught before the save succeeds. An exception after a successful save still
    ''' lets the notifications run.
    ''' </summary>
    Public Async Function Save_Records() As Task(Of Boolean)
        Dim i As Integer
        Dim myIsGstVoucher As Boolean = False
        Dim myAdvanceAmount As Double
        Dim myTransBalnceAmount As Double
        ' Container handed to SaveMyDataAsync; it collects the ledger rows in
        ' AccountVoucherListClass and the GST rows in GstAccountVoucherListClass.
        Dim myAccountVoucher As New transactionmodule.AccountVoucherWithGstClass
        Dim myModal As New transactionmodule.AccountVoucherClass
        Dim myGstModal As New transactionmodule.GstAccountVoucherClass
        ' One connection is used twice: for the bank name updates inside the row loop, and again
        ' in the auto-resave branch to flag ledgers.
        Dim MyCn As New OleDbConnection

        Try
            ' Keeps the later of the stored last transaction date and the date typed in the form.
            ' An earlier voucher date never moves it back.
            If DateTime.Compare(myLastTransactionDateAccounts, Convert.ToDateTime(txtDate.Text)) < 0 Then
                myLastTransactionDateAccounts = Convert.ToDateTime(txtDate.Text)
            End If

            ' Makes sure the modify branch below has a creator and creation time to stamp. Without
            ' an earlier value, the current user and time stand in.
            If oldEntryBy Is Nothing Then
                oldEntryBy = currentuserNAME
                oldEntryDate = Format(Now, "dd-MM-yyyy HH:mm:ss")
            End If

            ' Only a row whose e_no is 0 sets this in the loop. It is passed to the server status
            ' update later.
            myAdvanceAmount = 0

            ' The form stays disabled and the wait form stays up while the lines are prepared and
            ' saved.
            Me.Enabled = False
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Deleting Old Entries"
            WaitShadow.Refresh()
            pleasewaitform.Refresh()
            Me.Refresh()

            If meNewModify <> "new" Then
            End If
            pleasewaitform.lblMsg1.Text = "Saving Accounts"
            WaitShadow.Refresh()
            pleasewaitform.Refresh()
            Me.Refresh()
            Dim row As DataRow

            ' Links every line to a counter ledger. Rows after the first take the first row's
            ' pcode, and the first row takes the second row's pcode. Example: e_no 1 has pcode A,
            ' e_no 2 has B and e_no 3 has C, so rows 2 and 3 get pcode1 A and row 1 gets B. If
            ' there is no e_no 2 row, row 1 gets its own pcode back.
            If (dtVoucher.Rows.Count > 0) Then
                For Each row In dtVoucher.Select("e_no=1")
                    oldid = row("pcode")
                Next
                For Each row In dtVoucher.Select("e_no>1")
                    row("pcode1") = oldid
                Next
                For Each row In dtVoucher.Select("e_no=2")
                    oldid = row("pcode")
                Next
                For Each row In dtVoucher.Select("e_no=1")
                    row("pcode1") = oldid
                Next

            End If

            ' getNew_VoucherEntryNo receives the series, so a Nothing series becomes an empty
            ' string first.
            If mySeries Is Nothing Then mySeries = String.Empty

            ' The number is asked for only when the book is R, P or J and the matching AccVchAsk
            ' setting is neither "N" nor "Y". Every other case sets vchno to 0. That leaves
            ' txtVchNo untouched, and the rows below take their number from txtVchNo.
            If meNewModify = "new" Then
                If myVchChange = False Then
                    If (myBook <> "R" And myBook <> "P" And myBook <> "J") Or
                (myBook = "R" And (setupmodule.Setting.AccVchAskReceipt = "N" Or setupmodule.Setting.AccVchAskReceipt = "Y")) Or
                    (myBook = "P" And (setupmodule.Setting.AccVchAskPayment = "N" Or setupmodule.Setting.AccVchAskPayment = "Y")) Or
                (myBook = "J" And (setupmodule.Setting.AccVchAskJournal = "N" Or setupmodule.Setting.AccVchAskJournal = "Y")) Then
                        vchno = 0
                    Else
                        ' If fetching a new number fails, the error is swallowed and vchno and
                        ' txtVchNo keep their earlier values.
                        Try
                            vchno = transactionmodule.getNew_VoucherEntryNo(myBook, myType, mySeries)
                            txtVchNo.Text = vchno
                        Catch ex As Exception

                        End Try
                    End If
                Else
                    '''''''''''''''''''''''To Auto Resaving New Entry 01-11-2019'''''''''''''''''
                    If Trim(txtVchNo.Text).Length > 0 And meAutoResave = "no" Then
                        ' When the voucher number was changed, a number is asked for again only if
                        ' the typed number already exists in vouchers. The same book and setting
                        ' rules as above apply.
                        If transactionmodule.CheckOldRecord("vouchers", "vchno", txtVchNo.Text, 1) = True Then
                            If (myBook <> "R" And myBook <> "P" And myBook <> "J") Or
                        (myBook = "R" And (setupmodule.Setting.AccVchAskReceipt = "N" Or setupmodule.Setting.AccVchAskReceipt = "Y")) Or
                            (myBook = "P" And (setupmodule.Setting.AccVchAskPayment = "N" Or setupmodule.Setting.AccVchAskPayment = "Y")) Or
                        (myBook = "J" And (setupmodule.Setting.AccVchAskJournal = "N" Or setupmodule.Setting.AccVchAskJournal = "Y")) Then
                                vchno = 0
                            Else
                                Try
                                    vchno = transactionmodule.getNew_VoucherEntryNo(myBook, myType, mySeries)
                                    txtVchNo.Text = vchno
                                Catch ex As Exception

                                End Try
                            End If
                        End If
                    End If
                End If
            End If

            ' Opened before the loop because the first row may update the ledgername table. It is
            ' closed right after the loop.
            MyCn.ConnectionString = connectionString
            MyCn.Open()
            'NOTE I FOR SAVE GST DATA IA MUST'
            myTransBalnceAmount = 0
            ' i numbers the rows 1, 2, 3 in e_no order and becomes the stored E_no. Gaps in the
            ' grid's e_no values are closed up this way. row("e_no") keeps the grid's value for
            ' the checks further down.
            i = 1
            ' An empty filter with sort "e_no" returns every row ordered by e_no.
            For Each row In dtVoucher.Select("", "e_no")
                myModal = New transactionmodule.AccountVoucherClass
                With myModal
                    .E_date = Convert.ToDateTime(txtDate.Text)
                    .Vchno = txtVchNo.Text
                    .Voucher = row("voucher")
                    .Unid = row("unid") & String.Empty
                    .Pcode = row("pcode")
                    .Ordno = row("ordno")
                    .Pcode1 = row("pcode1")
                    ' Maps the voucher type text to a book code, and unknown text gives "".
                    ' Example: "CREDIT NOTE SALES" gives "CS". Several journal variants share "J".
                    .Book = IIf(Trim(txtVchType.Text) = "RECEIPT", "R",
                    IIf(Trim(txtVchType.Text) = "PAYMENT", "P",
                    IIf(Trim(txtVchType.Text) = "JOURNAL", "J",
                    IIf(Trim(txtVchType.Text) = "CONTRA", "C",
                    IIf(Trim(txtVchType.Text) = "DEBIT NOTE", "D",
                    IIf(Trim(txtVchType.Text) = "CREDIT NOTE", "E",
                    IIf(Trim(txtVchType.Text) = "SALES", "S",
                    IIf(Trim(txtVchType.Text) = "PURCHASE", "A",
                    IIf(Trim(txtVchType.Text) = "TDS JOURNAL", "J",
                    IIf(Trim(txtVchType.Text) = "INTEREST JOURNAL", "J",
                    IIf(Trim(txtVchType.Text) = "INPUT GST", "I",
                    IIf(Trim(txtVchType.Text) = "OUTPUT GST", "O",
                    IIf(Trim(txtVchType.Text) = "DEBIT NOTE SALES", "DS",
                    IIf(Trim(txtVchType.Text) = "DEBIT NOTE PURCHASE", "DP",
                    IIf(Trim(txtVchType.Text) = "CREDIT NOTE SALES", "CS",
                    IIf(Trim(txtVchType.Text) = "CREDIT NOTE PURCHASE", "CP",
                    IIf(Trim(txtVchType.Text) = "GST REVERSE CHARGE", "RC",
                    IIf(Trim(txtVchType.Text) = "GST REVERSAL", "RV", ""))))))))))))))))))

                    ' Some type codes carry a leading space, such as " C" and " S", and others do
                    ' not, such as "K" and "Y". The GST test further down compares against these
                    ' same exact strings, including the space.
                    .Type = IIf(Trim(txtVchType.Text) = "RECEIPT", " C",
                    IIf(Trim(txtVchType.Text) = "PAYMENT", " G",
                    IIf(Trim(txtVchType.Text) = "JOURNAL", " Z",
                    IIf(Trim(txtVchType.Text) = "CONTRA", " D",
                    IIf(Trim(txtVchType.Text) = "DEBIT NOTE", " B",
                    IIf(Trim(txtVchType.Text) = "CREDIT NOTE", " F",
                    IIf(Trim(txtVchType.Text) = "SALES", " A",
                    IIf(Trim(txtVchType.Text) = "PURCHASE", " E",
                    IIf(Trim(txtVchType.Text) = "TDS JOURNAL", " Z",
                    IIf(Trim(txtVchType.Text) = "INTEREST JOURNAL", " Z",
                    IIf(Trim(txtVchType.Text) = "INPUT GST", "K",
                    IIf(Trim(txtVchType.Text) = "OUTPUT GST", "K",
                    IIf(Trim(txtVchType.Text) = "DEBIT NOTE SALES", " S",
                    IIf(Trim(txtVchType.Text) = "DEBIT NOTE PURCHASE", " P",
                    IIf(Trim(txtVchType.Text) = "CREDIT NOTE SALES", " S",
                    IIf(Trim(txtVchType.Text) = "CREDIT NOTE PURCHASE", " P",
                    IIf(Trim(txtVchType.Text) = "GST REVERSE CHARGE", "Y",
                    IIf(Trim(txtVchType.Text) = "GST REVERSAL", "Y", ""))))))))))))))))))
                    .Cd = row("cd")
                    ' In MULTI mode each line keeps its own narration. Otherwise every line gets
                    ' the two form-wide remarks, trimmed and cut to at most 240 characters.
                    If meNarrType = "MULTI" Then
                        .Remark = row("remark")
                        .Remark1 = row("remark1")
                    Else
                        .Remark = Mid(Trim(txtRemark1.Text), 1, 240)
                        .Remark1 = Mid(Trim(txtRemark2.Text), 1, 240)
                    End If
                    ' Appending an empty string turns DBNull into "" before Trim runs.
                    .Chqno = Trim(row("chqno") & "")
                    .Bankn = Trim(row("bankn") & "")
                    .Bankb = Trim(row("bankb") & "")
                    .Eno = row("eno")
                    .E_no = i
                    ' The audit fields are stored encrypted. A new voucher records only the
                    ' creator. A modified one keeps the original creator and time from oldEntryBy
                    ' and oldEntryDate and adds the current user as modifier.
                    If meNewModify = "new" Then
                        .Ceby = EncryptData(currentuserNAME)
                        .Cdt = EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
                        .Cmby = EncryptData("")
                        .Mdt = EncryptData("")
                    Else
                        .Ceby = EncryptData(oldEntryBy)
                        .Cdt = EncryptData(oldEntryDate)
                        .Cmby = EncryptData(currentuserNAME)
                        .Mdt = EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
                    End If

                    .Debit = row("debit")
                    .Credit = row("credit")
                    .Syncs = "N"
                    ' Pdc is "Y" only when meAsPDC is set to "Y". A Nothing value gives "".
                    If meAsPDC IsNot Nothing AndAlso meAsPDC = "Y" Then
                        .Pdc = "Y"
                    Else
                        .Pdc = ""
                    End If

                    'NARRATION OF CHEQUE BOOK OF PETROL PUMP
                    If (InStr(comptype, "PETROL PUMP") > 0 And i = 1) Then
                        .Gene1 = Trim(txtRemark2.Text)
                    Else
                        .Gene1 = ""
                    End If
                    .Ccode = ""

                    ' Val returns 0 for an empty or non-numeric myNo5.
                    .No5 = Val(myNo5 & String.Empty)
                    ' Rdate is set only when isRecoDate is True. Otherwise it keeps whatever
                    ' default the model has.
                    If isRecoDate = True Then
                        .Rdate = Format(oldRecoDate, "dd-MM-yyyy")
                    End If
                End With
                myAccountVoucher.AccountVoucherListClass.Add(myModal)

                ' Bank details are written back to the ledger of the first line only, and only
                ' when bankn is neither blank nor "-". OleDb binds the ? placeholders by position,
                ' so the parameters must stay in this order.
                If Trim(row("bankn") & String.Empty).Length > 0 Then
                    If Trim(row("bankn") & String.Empty) <> "-" Then
                        If i = 1 Then
                            Dim cmd As New OleDbCommand()
                            cmd.Connection = MyCn
                            cmd.CommandText = "update ledgername set bankn=?,bankb=? where id=? "
                            cmd.Parameters.AddWithValue("@bankn", row("bankn") & String.Empty)
                            cmd.Parameters.AddWithValue("@bankb", row("bankb") & String.Empty)
                            cmd.Parameters.AddWithValue("@id", row("pcode"))
                            cmd.ExecuteNonQuery()
                        End If
                    End If
                End If

                ' Takes the advance from the line whose grid e_no is 0. Receipts and credit notes
                ' use its credit, payments and debit notes use its debit. Any later such row
                ' overwrites the value.
                If (Trim(txtVchType.Text) = "RECEIPT" Or Trim(txtVchType.Text) = "CREDIT NOTE") And
                        row("e_no") = 0 Then
                    myAdvanceAmount = row("credit")
                ElseIf (Trim(txtVchType.Text) = "PAYMENT" Or Trim(txtVchType.Text) = "DEBIT NOTE") And
                        row("e_no") = 0 Then
                    myAdvanceAmount = row("debit")
                End If


                ' The first line supplies the party shown in the log book and notifications. Its
                ' debit plus credit becomes the logged amount, for example debit 500 and credit 0
                ' gives 500.
                If i = 1 Then
                    myPartyScode = row("scode") & String.Empty
                    myPartyName = row("pname")
                    myPartyCity = row("city")
                    myTransBalnceAmount = Val(row("debit")) + Val(row("credit"))
                End If
                ' Builds a list such as 'A','B', for the balance update. InStr on the quoted code
                ' skips a ledger already in the list. The trailing comma is removed after the
                ' save.
                If InStr(Me.MyLedgerCodes_ForBalanceUpdate, "'" & row("pcode") & "'") = 0 Then
                    Me.MyLedgerCodes_ForBalanceUpdate += "'" & row("pcode") & "',"
                End If
                'NOTE for loop
                i = i + 1
            Next
            MyCn.Close()


            'NOTE ADD LOP PURCHASE LEDGER FOR SAVE EMPLOYEE SALARY VOUCHER
            If InStr(comptype, "FINANCE") > 0 Then
                ' This block runs only for FINANCE companies on book R with type " C", and only
                ' when myDt has rows.
                If myBook = "R" And myType = " C" Then
                    ''''NOTE FOR ADD SALARY EXPANS LEDGER IN PARTYADVANCE''''
                    If Not myDt Is Nothing AndAlso myDt.Rows.Count > 0 Then
                        Dim purchaseledger, pOrdno As String
                        ' Rows(0) is the first row in table order, which is not always the row
                        ' with the lowest e_no.
                        purchaseledger = dtVoucher.Rows(0)("pcode")
                        pOrdno = dtVoucher.Rows(0)("ordno")
                        Dim LessPartyAmount As Double = 0

                        ' Sums rough over myDt rows whose advance is non-zero and equal to
                        ' balance. Example: advance 1000, balance 1000 and rough 50 adds 50.
                        ' Advance 1000 with balance 1200 adds nothing.
                        For Each row In myDt.Rows
                            If Val(row("advance") & String.Empty) <> 0 Then
                                If Val(row("balance") & String.Empty) - Val(row("advance") & String.Empty) = 0 Then
                                    LessPartyAmount = LessPartyAmount + Val(row("rough") & String.Empty)
                                End If
                            End If
                        Next

                        ' Adds a matched pair for LessPartyAmount: a debit on the first line's
                        ' ledger and an equal credit on ledger "185". The voucher therefore stays
                        ' balanced.
                        If LessPartyAmount > 0 Then
                            myModal = New transactionmodule.AccountVoucherClass
                            With myModal
                                ' These extra rows parse the date with DateCulture, while the main
                                ' loop uses the current culture.
                                .E_date = Convert.ToDateTime(txtDate.Text, DateCulture)
                                .Vchno = ""
                                .Voucher = myVoucherNo
                                .Unid = myUniqueId
                                .Pcode = purchaseledger
                                .Ordno = pOrdno
                                .Pcode1 = "185"
                                .Book = myBook
                                .Type = myType
                                .Cd = "Dr"
                                .Remark = ""
                                .Remark1 = ""
                                .Chqno = ""
                                .Bankn = ""
                                .Bankb = ""
                                ' Count + 1 and + 2 place the pair right after the lines numbered
                                ' 1 to n in the loop.
                                .Eno = dtVoucher.Rows.Count + 1
                                .E_no = dtVoucher.Rows.Count + 1
                                If meNewModify = "new" Then
                                    .Ceby = EncryptData(currentuserNAME)
                                    .Cdt = EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
                                    .Cmby = EncryptData("")
                                    .Mdt = EncryptData("")
                                Else
                                    .Ceby = EncryptData(oldEntryBy)
                                    .Cdt = EncryptData(oldEntryDate)
                                    .Cmby = EncryptData(currentuserNAME)
                                    .Mdt = EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
                                End If
                                .Debit = LessPartyAmount
                                .Credit = 0
                                .Syncs = "N"
                                .Pdc = ""
                                .Gene1 = ""
                                .Ccode = ""
                                .No5 = 0
                            End With
                            myAccountVoucher.AccountVoucherListClass.Add(myModal)

                            myModal = New transactionmodule.AccountVoucherClass
                            With myModal
                                .E_date = Convert.ToDateTime(txtDate.Text, DateCulture)
                                .Vchno = ""
                                .Voucher = myVoucherNo
                                .Unid = myUniqueId
                                .Pcode = "185"
                                .Ordno = "J3"
                                .Pcode1 = purchaseledger
                                .Book = myBook
                                .Type = myType
                                .Cd = "Cr"
                                .Remark = ""
                                .Remark1 = ""
                                .Chqno = ""
                                .Bankn = ""
                                .Bankb = ""
                                .Eno = dtVoucher.Rows.Count + 2
                                .E_no = dtVoucher.Rows.Count + 2
                                If meNewModify = "new" Then
                                    .Ceby = EncryptData(currentuserNAME)
                                    .Cdt = EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
                                    .Cmby = EncryptData("")
                                    .Mdt = EncryptData("")
                                Else
                                    .Ceby = EncryptData(oldEntryBy)
                                    .Cdt = EncryptData(oldEntryDate)
                                    .Cmby = EncryptData(currentuserNAME)
                                    .Mdt = EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
                                End If
                                .Debit = 0
                                .Credit = LessPartyAmount
                                .Syncs = "N"
                                .Pdc = ""
                                .Gene1 = ""
                                .Ccode = ""
                                .No5 = 0
                            End With
                            myAccountVoucher.AccountVoucherListClass.Add(myModal)
                        End If
                        ' Ledger "185" joins the balance update list whenever myDt has rows, even
                        ' when no pair was added.
                        If InStr(Me.MyLedgerCodes_ForBalanceUpdate, "'185'") = 0 Then
                            Me.MyLedgerCodes_ForBalanceUpdate += "'185',"
                        End If
                    End If
                End If
            End If

            ' GST detail rows are attached only for these exact book and type pairs. All other
            ' vouchers save ledger rows only.
            If ((myBook = "I" Or myBook = "O") AndAlso myType = "K") Or ((myBook = "DS" Or myBook = "CS") AndAlso myType = " S") Or
                      ((myBook = "DP" Or myBook = "CP") AndAlso myType = " P") Or
                      ((myBook = "RC" Or myBook = "RV") AndAlso myType = "Y") Then

                If Not dtGst Is Nothing AndAlso dtGst.Rows.Count > 0 Then

                    For Each row In dtGst.Rows
                        myGstModal = New transactionmodule.GstAccountVoucherClass
                        With myGstModal
                            .Voucher = row("voucher")
                            .Unid = row("unid")
                            ' Every GST row takes the voucher number from the form rather than
                            ' from the stored row.
                            .Vchno = txtVchNo.Text
                            .Vcn = row("vcn")
                            .Pcode = row("pcode")
                            .Pdate = row("pdate")
                            .Etype = row("etype")
                            .Hsnid = row("hsnid")
                            .Gsttype = row("gsttype")
                            .Igstp = row("igstp")
                            .Sgstp = row("sgstp")
                            .Cgstp = row("cgstp")
                            .Qty = row("qty")
                            .Unit = row("unit")
                            .Amount = row("amount")
                            .Taxable = row("taxable")
                            .Igsta = row("igsta")
                            .Sgsta = row("sgsta")
                            .Cgsta = row("cgsta")
                            .Cedt = row("cedt") & String.Empty
                            .Ceby = row("ceby") & String.Empty
                            .Cmby = row("cmby") & String.Empty
                            .Cmdt = row("cmdt") & String.Empty
                            .Srno = row("srno")
                            .Mybook = row("mybook")
                            .Mytype = row("mytype")
                            .Pname = row("pname")
                            .Hsncode = row("hsncode")
                            ' Val turns a missing or non-numeric pamount into 0.
                            .Pamount = Val(row("pamount") & String.Empty)
                            .Invno = row("invno")
                            ' Invdate is set only when the stored value is a valid date, so a
                            ' blank invoice date is not converted.
                            If IsDate(row("invdate")) Then .Invdate = Convert.ToDateTime(row("invdate"))

                        End With
                        myAccountVoucher.GstAccountVoucherListClass.Add(myGstModal)
                    Next

                End If
            End If

            '''''V.I.P
            Dim xTask As Task(Of Boolean) = New Task(Of Boolean)(Function() SaveMyDataAsync(myAccountVoucher))
            ' The task is created cold, so Start is required before Await. Awaiting from the form
            ' resumes on the UI thread, so the control access below is made from there. The
            ' Boolean result is the save outcome.
            xTask.Start()
            myIsGstVoucher = Await xTask

            If myIsGstVoucher Then

                ' Tax clubbing is saved only after the main voucher has been saved.
                If myIsGstVoucher = True AndAlso meLoadAs = "taxClubing" Then
                    save_Taxclubing()
                End If

                If Me.MyLedgerCodes_ForBalanceUpdate.Length > 0 Then
                    ' Drops the trailing comma, so 'A','B', becomes 'A','B'. Both the workers and
                    ' the resave branch expect that form.
                    Me.MyLedgerCodes_ForBalanceUpdate = Mid(Me.MyLedgerCodes_ForBalanceUpdate, 1, Len(Me.MyLedgerCodes_ForBalanceUpdate) - 1)
                End If
                ''NOTE UPDATE OLD REMARK WITH NEW REMARK UPDATE THE LEDGERS REMARK'
                If meAutoResave = "no" Then
                    OldRemark(txtRemark1.Text, txtRemark2.Text)
                    pleasewaitform.lblMsg2.Text = "Updating Balance"

                    Dim objArgumentType As New transactionmodule.ArgumentType
                    objArgumentType._LedgerCodes = Me.MyLedgerCodes_ForBalanceUpdate
                    Dim BgLedOutstandingUpdate As New BackgroundWorker()
                    AddHandler BgLedOutstandingUpdate.DoWork, AddressOf BgLedOutstandingUpdate_DoWork
                    ' Both workers get the same argument object and run at the same time as each
                    ' other and this method.
                    BgLedOutstandingUpdate.RunWorkerAsync(objArgumentType)

                    Dim BgLedBalnceUpdate As New BackgroundWorker()
                    AddHandler BgLedBalnceUpdate.DoWork, AddressOf BgLedBalanceUpdate_DoWork
                    BgLedBalnceUpdate.RunWorkerAsync(objArgumentType)

                    pleasewaitform.Refresh()


                    ''''NOTE For User Log Book
                    If meNewModify = "new" And (setupmodule.Setting.LogBook = "N" Or setupmodule.Setting.LogBook = "B") Then
                        Dim myBook As New PowerModule.UserLogBookClass
                        myBook.WorkType = "New"
                        myBook.Ext = compid
                        myBook.TranType = txtVchType.Text
                        myBook.TranNo = txtVchNo.Text
                        myBook.TranDt = txtDate.Text
                        myBook.TranAmt = myTransBalnceAmount.ToString
                        myBook.TranStatus = ""
                        ' A party code, when present, is put in front of the name and city. For
                        ' example, code P01, name ABC and city XYZ give "P01 ABC, XYZ".
                        myBook.TranParty = IIf(myPartyScode.Length > 0, myPartyScode & " ", "") & myPartyName & ", " & myPartyCity
                        myBook.Misc1 = ""
                        myBook.Misc2 = "Last"
                        myBook.Misc3 = ""
                        myBook.Misc4 = ""
                        myBook.Voucher = myVoucherNo
                        myBook.Unid = myUniqueId
                        MyUserLogBook.NewBook = myBook
                        SetLogBook(MyUserLogBook)
                    ElseIf meNewModify <> "new" And (setupmodule.Setting.LogBook = "M" Or setupmodule.Setting.LogBook = "B") Then
                        Dim myBook As New PowerModule.UserLogBookClass
                        myBook.WorkType = "Modify"
                        myBook.Ext = compid
                        myBook.TranType = txtVchType.Text
                        myBook.TranNo = txtVchNo.Text
                        myBook.TranDt = txtDate.Text
                        ' A modification logs the displayed credit total with its thousands
                        ' separators removed, not the first line's amount.
                        myBook.TranAmt = Replace(lblTotalCr.Text, ",", "")
                        myBook.TranStatus = ""
                        myBook.TranParty = IIf(myPartyScode.Length > 0, myPartyScode & " ", "") & myPartyName & ", " & myPartyCity
                        myBook.Misc1 = ""
                        myBook.Misc2 = "Last"
                        myBook.Misc3 = ""
                        myBook.Misc4 = ""
                        myBook.Voucher = myVoucherNo
                        myBook.Unid = myUniqueId
                        MyUserLogBook.NewBook = myBook
                        SetLogBook(MyUserLogBook)
                    End If

                ElseIf meAutoResave = "yes" Then
                    ' Marks each listed ledger with syncs 'N' using one parameter per id. Example:
                    ' 'A','B' is split, the quotes are stripped, and the command becomes "in(?,?)"
                    ' with values A and B.
                    If Me.MyLedgerCodes_ForBalanceUpdate.Length > 0 Then
                        myCn.Open()
                        Dim cmd As New OleDbCommand()
                        cmd.Connection = myCn
                        Dim myMarks As New List(Of String)
                        For Each myLedgerId As String In Split(Me.MyLedgerCodes_ForBalanceUpdate, ",")
                            cmd.Parameters.AddWithValue("@id" & myMarks.Count, myLedgerId.Trim("'"c))
                            myMarks.Add("?")
                        Next
                        cmd.CommandText = "update ledgername set syncs='N' where id in(" & String.Join(",", myMarks) & ") "
                        cmd.ExecuteNonQuery()
                        myCn.Close()
                    End If
                End If


                ''''NOTE Unmark for updation status of tracking details from customer site
                If ImportDataFrom = "server" Then
                    ' Runs only when ImportDataFrom is "server". It passes the advance taken from
                    ' the e_no 0 line.
                    UpdatePaymentStatus_OnServer(myAdvanceAmount, Convert.ToDateTime(txtDate.Text, DateCulture), "add", Trim(txtRemark2.Text), myVoucherNo)
                End If
                ''''END
                myDateContinue = Convert.ToDateTime(txtDate.Text, DateCulture)
                ' Stores the next alphanumeric value after the saved voucher number in
                ' myVchContinue, and only when a number exists.
                If txtVchNo.Text.Trim.Length > 0 Then myVchContinue = Get_NextAlfaNumericValue(txtVchNo.Text)
                myIsGstVoucher = True
                ' Cleared so the next save starts with an empty ledger list.
                Me.MyLedgerCodes_ForBalanceUpdate = String.Empty
            Else
                ' Leaves with the function's default of False, and no notification is sent.
                Exit Function
            End If
        Catch ex As Exception
            ' After the message the connection is closed. When the save has not succeeded the
            ' function returns False at once and no notification is sent.
            MsgBox(ex.ToString())
            ' Closing an already closed OleDbConnection does not throw, so this is allowed
            ' whichever step failed.
            MyCn.Close()
            ' A save that had already succeeded falls through to the notifications.
            If Not myIsGstVoucher Then Return False
        End Try

        Try

            Dim mystr As String = String.Empty
            ' Prefixes "Modify " for edits, so a modified RECEIPT reads "Modify RECEIPT".
            mystr = IIf(meNewModify <> "new", "Modify ", "") & txtVchType.Text

            ' The customer is notified only when the setting is "Y" and a party mobile number is
            ' known.
            If setupmodule.Setting.FCMNotificationToCustomer = "Y" AndAlso myPartyMobile IsNot Nothing AndAlso myPartyMobile.Length > 0 Then
                Dim pArg As New transactionmodule.ArgumentNotification()
                pArg._msg = "Dear Sir, Your " & mystr & " Voucher no. is " & txtVchNo.Text & ", Date " & txtDate.Text & " and Amount " & lblTotalDr.Text & " is Generated. for More Detail click here. Thanks from " & compname
                pArg._toMobile = myPartyMobile
                pArg._totype = "C"
                pArg._notify_type = "Accounting_Voucher"
                pArg._voucherno = myVoucherNo
                pArg._entry_type_for_title = ""
                ' If the shared worker is already busy at this point, RunWorkerAsync throws. The
                ' empty Catch then skips the owner message as well.
                MainMdi.bgwNotification.RunWorkerAsync(pArg)
            End If

            ' The owner message goes to the company mobile with the "Mobile : " prefix removed.
            If setupmodule.Setting.FCMNotificationToOwner = "Y" And compMobile.Length > 0 Then
                Dim pArg As New transactionmodule.ArgumentNotification()
                pArg._msg = "Dear Sir, " & mystr & " Voucher no. " & txtVchNo.Text & ", Date " & txtDate.Text & " and Amount " & lblTotalDr.Text & " is Generated to Customer " & myPartyName & " " & myPartyCity & ". for More Detail click here. Thanks from " & compname
                pArg._toMobile = Replace(compMobile, "Mobile : ", "")
                pArg._totype = "O"
                pArg._notify_type = "Accounting_Voucher"
                pArg._voucherno = myVoucherNo
                pArg._entry_type_for_title = mystr
                ' RunWorkerAsync throws while the worker is still busy, so the customer message is
                ' allowed to finish first.
                Do While MainMdi.bgwNotification.IsBusy
                    ' Task.Delay yields to the UI thread, so the customer worker can complete
                    ' while this waits.
                    Await Task.Delay(100)
                Loop
                MainMdi.bgwNotification.RunWorkerAsync(pArg)
            End If
        Catch ex As Exception

        End Try

        ' True only when SaveMyDataAsync reported success.
        Return myIsGstVoucher
    End Function

End Class
