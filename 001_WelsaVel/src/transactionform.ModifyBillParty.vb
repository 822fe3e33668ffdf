' Moves a saved bill or challan to a new party and then rebuilds the records that depend on the
' party. The in-memory rows and the mdis and dis tables get the new party code first. Accounts are
' rebuilt next when the document type calls for it. Then outstanding entries are refreshed in
' order, and two background workers are started. Last, the change is written to the user log book
' as before and after entries.
Imports System.ComponentModel
Imports System.Net.Http
Imports System.Net.NetworkInformation
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json.Linq
Imports System.Speech.Synthesis
Imports System.Security.Cryptography
Imports WelsaVel.AI
Imports TaxProEWB
Imports TaxProEinv
Imports TaxProEWB.API
Imports System.Net.Http.Headers
Imports MimeKit
Imports Newtonsoft.Json
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Gmail.v1.Data
Imports Google.Apis.Services
Imports Google.Apis.Auth.OAuth2
Imports CyvaVio
Imports System.Management
Imports System.Web.Services
Imports System.Drawing.Printing
Imports WavesWhatsApp
Imports Google.Apis.Util.Store
Imports ZXing
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form
    Public Async Sub Update_ModifyBill_Party()
        Dim LedgerCodes As String = String.Empty
        meChanged = True

        ' The in-memory rows are updated first because copies of these tables are later handed to
        ' the background workers, so those copies must already carry the new party code.
        For Each DRow As DataRow In dtDis.Rows
            DRow("codep") = MyPartyCode
        Next
        For Each DRow As DataRow In mydtMdis.Rows
            DRow("codep") = MyPartyCode
        Next
        Dim con As New OleDb.OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Try
        ' A bill's mdis row is matched on vcn and a challan's on the challan column. In both cases
        ' transfer is cleared.
        If MeAsChallan = False Then
            LedgerCodes = "UPDATE mdis SET codep=?,transfer='' where voucher=? and vcn=?"
        Else
            LedgerCodes = "UPDATE mdis SET codep=?,transfer='' where voucher=? and challan=?"
        End If

        Dim cmd As New OleDb.OleDbCommand()
        cmd.Connection = con
        cmd.CommandText = LedgerCodes
        ' OleDb binds ? placeholders by position and ignores parameter names, so these three
        ' values must stay in the order codep, voucher, bill number.
        cmd.Parameters.AddWithValue("@codep", MyPartyCode.ToString)
        cmd.Parameters.AddWithValue("@voucher", MyVoucherNo)
        cmd.Parameters.AddWithValue("@billno", txtBillNo.Text)
        cmd.ExecuteNonQuery()


        LedgerCodes = "UPDATE dis SET codep=? where voucher=? and vcn=?"
        Dim cmd1 As New OleDb.OleDbCommand()
        cmd1.Connection = con
        cmd1.CommandText = LedgerCodes
        cmd1.Parameters.AddWithValue("@codep", MyPartyCode.ToString)
        cmd1.Parameters.AddWithValue("@voucher", MyVoucherNo)
        cmd1.Parameters.AddWithValue("@vcn", txtBillNo.Text)
        cmd1.ExecuteNonQuery()

        ' The old party code, wrapped in single quotes, is later passed to the accounts worker as
        ' _LedgerCodes.
        Me.LedgerCodesOf_DeletedVouchers = "'" & oldMypartyCode & "'"
        Finally
            ' The connection is closed here, before any Await, so it is not held open while the
            ' accounts and outstanding work runs.
            con.Close()
        End Try
        Dim ModifyJournalList As New List(Of AccountVoucherClass)
        ' And binds tighter than Or. So this runs for any bill, or for a challan of type L when
        ' OtherIssueInAccounts is "Y", or of type D when OtherReceiveInAccounts is "Y". For
        ' example, an L challan with the setting "N" skips it and leaves the list empty.
        If MeAsChallan = False Or mdistype(TFindex) = "L" And Setting.OtherIssueInAccounts = "Y" Or mdistype(TFindex) = "D" And Setting.OtherReceiveInAccounts = "Y" Then
            ModifyJournalList = Await BillUpdate_Accounts(MyVoucherNo, MyTransNo, mdistype(TFindex), mydtMdis, dtDis, myDtPayModes)
        End If

        ' Update_Outstanding_For_VoucherlessBill runs on the thread pool and is awaited, so it
        ' finishes before either worker below starts.
        Dim OutstandingTask As New Task(Of Boolean)(Function() Update_Outstanding_For_VoucherlessBill(ModifyJournalList))
        OutstandingTask.Start()
        Await OutstandingTask

        ' The workers get copies of the tables so they never read rows the form may still be
        ' editing. _AutoResave is set to "no".
        Dim ArgType1 As New ArgumentType With {._Voucher = MyVoucherNo, ._Vcn = MyTransNo, ._MdisType = mdistype(TFindex), ._LedgerCodes = Me.LedgerCodesOf_DeletedVouchers, ._MdisDt = mydtMdis.Copy, ._DisDt = dtDis.Copy, ._PayModesDt = myDtPayModes.Copy, ._AutoResave = "no"}
        Dim bgwAc As New BackgroundWorker
        AddHandler bgwAc.DoWork, AddressOf MainMdi.BackGroundAccountsCreate_DoWork

        bgwAc.RunWorkerAsync(ArgType1)
        ' Party outstanding is rebuilt only when the balance method is not "O", only for bills,
        ' and only for the listed type codes.
        If MyPartyBalMethod <> "O" Then
            If Not MeAsChallan = True AndAlso (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "DS" Or mdistype(TFindex) = "CS" Or mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "DP" Or mdistype(TFindex) = "CP") Then
                Dim ArgType As New ArgumentType With {
                        ._Voucher = MyVoucherNo,
                        ._PartyCode = MyPartyCode,
                    ._Vcn = MyTransNo,
                    ._MdisDt = mydtMdis.Copy}
                Dim bg As New BackgroundWorker
                AddHandler bg.DoWork, AddressOf CreateOutstanding_DoWork
                bg.RunWorkerAsync(ArgType)
            End If
        End If
        meModifyOrNot = True
        Dim title As String = String.Empty
        ' The type code maps to a log label, and any unlisted code gives an empty title.
        If MeAsChallan = False Then
            title = IIf(mdistype(TFindex) = "S", "Sale-Bill", IIf(mdistype(TFindex) = "P", "Purch-Bill", IIf(mdistype(TFindex) = "R", "S/R-Bill", IIf(mdistype(TFindex) = "B", "P/R-Bill", IIf(mdistype(TFindex) = "W", "SW/S-Bill", IIf(mdistype(TFindex) = "Q", "PW/S-Bill", IIf(mdistype(TFindex) = "O", "R/I-Bill", IIf(mdistype(TFindex) = "C", "R/R-Bill", IIf(mdistype(TFindex) = "L", "O/I-Bill", IIf(mdistype(TFindex) = "D", "O/R-Bill", IIf(mdistype(TFindex) = "V", "SO-Bill", IIf(mdistype(TFindex) = "M", "RI-Bill", IIf(mdistype(TFindex) = "N", "RR-Bill", "")))))))))))))
        Else
            title = IIf(mdistype(TFindex) = "S", "Sale-Challan", IIf(mdistype(TFindex) = "P", "Purch-Challan", IIf(mdistype(TFindex) = "R", "S/R-Challan", IIf(mdistype(TFindex) = "B", "P/R-Challan", IIf(mdistype(TFindex) = "W", "SW/S-Challan", IIf(mdistype(TFindex) = "Q", "PW/S-Challan", IIf(mdistype(TFindex) = "O", "R/I-Challan", IIf(mdistype(TFindex) = "C", "R/R-Challan", IIf(mdistype(TFindex) = "L", "O/I-Challan", IIf(mdistype(TFindex) = "D", "O/R-Challan", IIf(mdistype(TFindex) = "V", "SO-Challan", IIf(mdistype(TFindex) = "M", "RI-Challan", IIf(mdistype(TFindex) = "N", "RR-Challan", "")))))))))))))
        End If
        ' Two entries are written: the current values marked "Last", and the previous number,
        ' date, status and party marked "Prev" with Misc1 "O". Both take the net amount with
        ' commas removed, so "1,250.00" is logged as "1250.00".
        If (Setting.LogBook = "M" Or Setting.LogBook = "B") Then
            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Modify-Party", .Ext = compid, .TranType = title, .TranNo = txtBillNo.Text, .TranDt = txtBillDate.Text, .TranAmt = Replace(lblNetAmount.Text, ",", ""), .TranStatus = txtStatus.Text, .TranParty = MyPartyName & ", " & MyPartyCity, .Misc1 = "", .Misc2 = "Last", .Misc3 = "", .Misc4 = "", .Voucher = MyVoucherNo, .Unid = myUniqueId})

            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Modify-Party", .Ext = compid, .TranType = title, .TranNo = oldBillNo, .TranDt = oldBillDate, .TranAmt = Replace(lblNetAmount.Text, ",", ""), .TranStatus = oldStatus, .TranParty = oldMyPartyName & ", " & oldMyPartyCity, .Misc1 = "O", .Misc2 = "Prev", .Misc3 = "", .Misc4 = "", .Voucher = MyVoucherNo, .Unid = myUniqueId})
        End If
    End Sub

End Class
