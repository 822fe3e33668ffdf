' Changes the payment status (CASH, CREDIT or SPLIT) of a saved bill or challan and carries the
' change through every place that holds it. It first rewrites the form's in-memory mdis and dis
' tables, then updates the same rows in the database, then rebuilds accounts, runs an upload step,
' and starts background jobs for accounts and outstanding. It finishes with log book entries. All
' steps read the same form state: MyVoucherNo, the bill number in txtBillNo, mdistype(TFindex) and
' MeAsChallan.
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Net.Http.Headers
Imports System.Threading.Tasks

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form


    Public Async Sub Update_ModifyBill_Status()
        MeChanged = True
        'Modify Sale Order and Purch Order Bill ---------------------------

        Dim qrystr As String = String.Empty

        ' Copies the trimmed status into mfrmisc1 on each dis row, so the in-memory table matches
        ' what the dis UPDATE below writes.
        For Each roww As DataRow In dtDis.Rows
            roww("mfrmisc1") = Trim(txtStatus.Text)
        Next

        For Each row As DataRow In mydtMdis.Rows
            row("status") = Trim(txtStatus.Text)
            ' Moves the net amount into one column and zeroes the other. For example, a label of
            ' "1,250.00" becomes 1250 after the commas are removed, so CASH gives cash=1250 and
            ' final=0, while CREDIT or SPLIT gives final=1250 and cash=0. Any other status leaves
            ' both columns as they were. The test uses the untrimmed text.
            If txtStatus.Text = "CASH" Then
                row("CASH") = Val(Replace(lblNetAmount.Text, ",", ""))
                row("final") = 0
            ElseIf txtStatus.Text = "CREDIT" Or txtStatus.Text = "SPLIT" Then
                row("CASH") = 0
                row("final") = Val(Replace(lblNetAmount.Text, ",", ""))
            End If
        Next
        'Modify Sale Order and Purch Order Bill ---------------------------

        Dim connection As New OleDbConnection
        connection.ConnectionString = CompanyModule.connectionString
        connection.Open()
        ' Finally closes the connection even if an UPDATE throws; the exception still leaves this
        ' Async Sub.
        Try
        Dim command As OleDbCommand

        ' A bill finds its mdis row by the vcn column and a challan by the challan column. Both
        ' use the bill number as the second parameter.
        If MeAsChallan = False Then
            qrystr = "UPDATE mdis SET transfer='',status=?"
            If txtStatus.Text = "CASH" Then
                ' In the database the stored cash+final total is moved into one column and the
                ' other is zeroed, so the stored total is kept rather than taken from the label.
                qrystr = qrystr & ",cash=(cash+final)"
                qrystr = qrystr & ",final=0 "
            ElseIf txtStatus.Text = "CREDIT" Or txtStatus.Text = "SPLIT" Then
                qrystr = qrystr & ",final=(cash+final)"
                qrystr = qrystr & ",cash=0 "
            End If
            qrystr = qrystr & " where voucher=" & MyVoucherNo & " and vcn=?"

        Else
            qrystr = "UPDATE mdis SET transfer='',status=?"
            If txtStatus.Text = "CASH" Then
                qrystr = qrystr & ",cash=(cash+final)"
                qrystr = qrystr & ",final=0 "
            ElseIf txtStatus.Text = "CREDIT" Or txtStatus.Text = "SPLIT" Then
                qrystr = qrystr & ",final=(cash+final)"
                qrystr = qrystr & ",cash=0 "
            End If
            qrystr = qrystr & " where voucher=" & MyVoucherNo & " and challan=?"
        End If

        ' OleDb parameters are matched by position, so the status must be added before the bill
        ' number to follow the order of the ? marks. The voucher number is written into the text
        ' directly.
        command = New OleDbCommand(qrystr, connection)
        command.Parameters.AddWithValue("?", txtStatus.Text)
        command.Parameters.AddWithValue("?", txtBillNo.Text)
        command.ExecuteNonQuery()

        ' dis rows are matched by vcn even when the form is a challan.
        qrystr = "UPDATE dis SET mfrmisc1=? where voucher=" & MyVoucherNo & " and vcn=?"
        command = New OleDbCommand(qrystr, connection)
        command.Parameters.AddWithValue("?", txtStatus.Text)
        command.Parameters.AddWithValue("?", txtBillNo.Text)
        command.ExecuteNonQuery()

        Finally
        connection.Close()
        End Try

        'Modify Accounts--------------------------------------------------

        Dim dtAccounts As New List(Of AccountVoucherClass)

        ' Accounts are rebuilt for every bill. For a challan this happens only for type L with
        ' OtherIssueInAccounts set to "Y", or type D with OtherReceiveInAccounts set to "Y".
        If MeAsChallan = False Or (MeAsChallan = True And mdistype(TFindex) = "L" And Setting.OtherIssueInAccounts = "Y") Or (MeAsChallan = True And mdistype(TFindex) = "D" And Setting.OtherReceiveInAccounts = "Y") Then
            dtAccounts = Await BillUpdate_Accounts(MyVoucherNo, MyTransNo, mdistype(TFindex), mydtMdis, dtDis, myDtPayModes)
        End If

        ' Runs MyWISUploadTrans on a thread-pool task and awaits it, so the form stays responsive
        ' while it runs.
        Dim t As New Task(Of Boolean)(Function()
                                          Dim m = MyWISUploadTrans(MyVoucherNo)
                                          Return m
                                      End Function)
        t.Start()
        Dim boolIsplusdone As Boolean = Await t

        Dim accountsArgs As New ArgumentType
        accountsArgs._Voucher = MyVoucherNo
        accountsArgs._Vcn = MyTransNo

        accountsArgs._MdisType = mdistype(TFindex)
        ' Only CREDIT sets ledger codes; the value already carries quotes.
        If txtStatus.Text = "CREDIT" Then
            accountsArgs._LedgerCodes = "'2001'"
        End If

        ' The worker gets copies of the tables, so later edits on the form cannot change what it
        ' reads.
        accountsArgs._MdisDt = mydtMdis.Copy
        accountsArgs._DisDt = dtDis.Copy
        accountsArgs._PayModesDt = myDtPayModes.Copy
        accountsArgs._AutoResave = "no"

        ' Not awaited: accounts are built in the background while this method goes on.
        Dim workerAccounts As New System.ComponentModel.BackgroundWorker()
        AddHandler workerAccounts.DoWork, AddressOf MainMdi.BackGroundAccountsCreate_DoWork
        workerAccounts.RunWorkerAsync(accountsArgs)

        'Modify Accounts--------------------------------------------------

        '--------Adding to outstanding-------------------
        If MyPartyBalMethod <> "O" AndAlso (MeAsChallan = False AndAlso ((mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "DS" Or mdistype(TFindex) = "CS") Or (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "DP" Or mdistype(TFindex) = "CP"))) Then
            ' Outstanding is recorded only for bills, never challans, of the listed sale-side and
            ' purchase-side types, and is skipped when MyPartyBalMethod is "O".
            Dim outstandingArgs As New ArgumentType
            outstandingArgs._Voucher = MyVoucherNo
            outstandingArgs._PartyCode = MyPartyCode
            outstandingArgs._Vcn = MyTransNo
            outstandingArgs._MdisDt = mydtMdis.Copy
            Dim worker1 As New System.ComponentModel.BackgroundWorker()
            AddHandler worker1.DoWork, AddressOf CreateOutstanding_DoWork
            worker1.RunWorkerAsync(outstandingArgs)
        End If
        '--------Adding to outstanding-------------------

        meModifyOrNot = True

        ' Builds the log label from the type code and the bill or challan mode; for example, an
        ' "R" bill gives "S/R-Bill". A code not listed gives an empty label.
        Dim strTranType As String = ""
        If MeAsChallan = False Then
            strTranType = IIf(mdistype(TFindex) = "S", "Sale-Bill", IIf(mdistype(TFindex) = "P", "Purch-Bill", IIf(mdistype(TFindex) = "R", "S/R-Bill", IIf(mdistype(TFindex) = "B", "P/R-Bill", IIf(mdistype(TFindex) = "W", "SW/S-Bill", IIf(mdistype(TFindex) = "Q", "PW/S-Bill", IIf(mdistype(TFindex) = "O", "R/I-Bill", IIf(mdistype(TFindex) = "C", "R/R-Bill", IIf(mdistype(TFindex) = "L", "O/I-Bill", IIf(mdistype(TFindex) = "D", "O/R-Bill", IIf(mdistype(TFindex) = "V", "SO-Bill", IIf(mdistype(TFindex) = "M", "RI-Bill", IIf(mdistype(TFindex) = "N", "RR-Bill", "")))))))))))))
        Else
            strTranType = IIf(mdistype(TFindex) = "S", "Sale-Challan", IIf(mdistype(TFindex) = "P", "Purch-Challan", IIf(mdistype(TFindex) = "R", "S/R-Challan", IIf(mdistype(TFindex) = "B", "P/R-Challan", IIf(mdistype(TFindex) = "W", "SW/S-Challan", IIf(mdistype(TFindex) = "Q", "PW/S-Challan", IIf(mdistype(TFindex) = "O", "R/I-Challan", IIf(mdistype(TFindex) = "C", "R/R-Challan", IIf(mdistype(TFindex) = "L", "O/I-Challan", IIf(mdistype(TFindex) = "D", "O/R-Challan", IIf(mdistype(TFindex) = "V", "SO-Challan", IIf(mdistype(TFindex) = "M", "RI-Challan", IIf(mdistype(TFindex) = "N", "RR-Challan", "")))))))))))))
        End If
        ' Log book modes M and B each write two entries. The "Last" entry holds the current values
        ' and the "Prev" entry (Misc1 "O") holds the old bill number, date, status and party. Both
        ' use the current net amount and share the voucher and unique id.
        If Setting.LogBook = "M" Or Setting.LogBook = "B" Then
            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Modify-Status", .Ext = compid, .TranType = strTranType, .TranNo = txtBillNo.Text, .TranDt = txtBillDate.Text, .TranAmt = Replace(lblNetAmount.Text, ",", ""), .TranStatus = txtStatus.Text, .TranParty = MyPartyName & ", " & MyPartyCity, .Misc1 = "", .Misc2 = "Last", .Misc3 = "", .Misc4 = "", .Voucher = MyVoucherNo, .Unid = myUniqueId})
            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Modify-Status", .Ext = compid, .TranType = strTranType, .TranNo = oldBillNo, .TranDt = oldBillDate, .TranAmt = Replace(lblNetAmount.Text, ",", ""), .TranStatus = oldStatus, .TranParty = oldMyPartyName & ", " & oldMyPartyCity, .Misc1 = "O", .Misc2 = "Prev", .Misc3 = "", .Misc4 = "", .Voucher = MyVoucherNo, .Unid = myUniqueId})
        End If

    End Sub


End Class
