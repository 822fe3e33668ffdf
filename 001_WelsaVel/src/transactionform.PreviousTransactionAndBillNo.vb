' Moves a transaction form to the previous or next stored bill or challan of the same type, and
' renumbers an open bill across its database tables. GoTo_PreviousTransaction works out the
' neighbouring number and looks it up in mdis. When it finds a match, it either opens that record
' in a new slot of the shared newTranForm array (raising TFindex) or reloads the form already in
' the current slot. When nothing is found, it steps back down that stack of forms.
' Update_ModifyBill_BillNo needs MyVoucherNo and oldBillNo to already hold the loaded voucher and
' its former number; it writes txtBillNo into the cached rows, then into mdis, dis, vouchers,
' pendings and pend, and then into the log book.
Imports Microsoft.Win32
Imports System.Data
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Drawing.Drawing2D
Imports System.Web
Imports System.Net.Mail
Imports System.Drawing.Printing
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' frm "pgup" moves to the previous number and any other value moves to the next one. myb "yes"
    ''' makes the target form run myBaseLoad, and it also takes part in deciding whether a new form
    ''' slot is pushed.
    ''' </summary>
    Public Sub GoTo_PreviousTransaction(ByVal frm As String, ByVal myb As String)
        Dim mytype As String = String.Empty
        ' The type code comes from the mdistype entry for the current TFindex. It is used again as
        ' the first query parameter and is passed on to getTransTypeDetail, so the record that is
        ' found always has the same type as the current form.
        mytype = mdistype(TFindex)
        If MeAsChallan = False Then
            If mytype = "S" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.SaleBillModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.SaleBillModify = True
            ElseIf mytype = "P" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.PurchaseBillModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.PurchaseBillModify = True

            ElseIf mytype = "R" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.SaleRetBillModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.SRBillModify = True

            ElseIf mytype = "B" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.PurchaseRetBillModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.PRBillModify = True

            ElseIf mytype = "W" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.SaleRetExpBillModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.SRWSBillModify = True
            ElseIf mytype = "Q" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.PurchaseRetExpBillModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.PRWSBillModify = True

            ElseIf mytype = "O" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.RepIssuBillModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.ReplaceIssueModify = True

            ElseIf mytype = "C" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.RepRecBillModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.ReplaceReceiveModify = True
            End If
        ElseIf MeAsChallan = True Then
            If mytype = "S" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.SaleChallanModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.SaleChallanModify = True
            ElseIf mytype = "P" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.PurchaseChallanModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.PurchaseChallanModify = True
            ElseIf mytype = "R" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.SaleRetChallanModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.SRChallanModify = True

            ElseIf mytype = "B" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.PurchaseRetChallanModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.PRChallanModify = True
            ElseIf mytype = "W" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.SaleRetExpChallanModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.SRWSChallanModify = True

            ElseIf mytype = "Q" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.PurchaseRetExpChallanModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.PRWSChallanModify = True

            ElseIf mytype = "O" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.RepIssuChallanModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.ReplaceIssueChallanModify = True
            ElseIf mytype = "C" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.RepRecChallanModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.ReplaceReceiveChallanModify = True
            ElseIf mytype = "L" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.OtherIssueModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.OtherIssueModify = True
            ElseIf mytype = "D" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.OtherRecModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.OtherReceiveModify = True
            ElseIf mytype = "V" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.SaleOrderModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.SaleOrderModify = True
            ElseIf mytype = "X" Then
                Dim Get_Day_Diff As Integer = Val(UserPowerModule.UserPower.PurchaseOrderModifyUptoDays)
                Dim Mypower As Boolean = UserPowerModule.UserPower.TransactionMenu.PurchaseOrderModify = True

            End If
        End If

        ' The wait message is worded to match the direction that frm selects.
        If frm = "pgup" Then
            pleasewaitform.lblMsg1.Text = "Loading Previous"
        Else
            pleasewaitform.lblMsg1.Text = "Loading Next"
        End If

        pleasewaitform.lblMsg2.Text = "Transaction"
        WaitShadow.Close()
        WaitShadow.Show()

        WaitShadow.ShadoAlign(pleasewaitform)

        ' The two Refresh calls paint the wait windows now, because the database work below runs
        ' synchronously on the UI thread.
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Dim dbConn As New System.Data.OleDb.OleDbConnection
        dbConn.ConnectionString = connectionString
        dbConn.Open()

        Dim SqlString As String = String.Empty
        ' The target number is derived from the bill number currently in txtBillNo, not from any
        ' stored state.
        If frm = "pgup" Then
            SqlString = Get_PreviousAlfaNumericValue(txtBillNo.Text)
        Else
            SqlString = Get_NextAlfaNumericValue(txtBillNo.Text)
        End If
        Dim SqlCmd As New OleDbCommand
        SqlCmd.Connection = dbConn
        ' OleDb matches ? placeholders by position, so the names given to the parameters are
        ' ignored. The type parameter must be added first and the number second. Challan forms
        ' search the challan column and bill forms search the vcn column.
        SqlCmd.CommandText = "select * from mdis where [type]=? "
        If MeAsChallan = True Then
            SqlCmd.CommandText = SqlCmd.CommandText & " and challan=? "
        Else
            SqlCmd.CommandText = SqlCmd.CommandText & " and vcn=? "
        End If
        SqlCmd.Parameters.AddWithValue("@typ", mdistype(TFindex))
        SqlCmd.Parameters.AddWithValue("@vcn", SqlString)

        Dim dt As New DataTable
        Dim adap As New OleDbDataAdapter(SqlCmd)
        adap.Fill(dt)
        ' Navigation happens only on exactly one match. No match, or a duplicated number, goes to
        ' the unwind branch below.
        If dt.Rows.Count = 1 Then
            ' A new form is pushed for ledger and new-entry states, for a plain modify with myb
            ' "no", and for the other listed state pairs. For example, with TFindex 1 and
            ' MyCheckTransaction "new", TFindex becomes 2 and slot 2 gets a fresh transactionform.
            ' In every other state, the form already in slot TFindex is reloaded with the found
            ' record.
            If MyCheckTransaction = "Ledger" Or MyCheckTransaction = "new" Or (MyCheckTransaction = "modify" And myb = "no") Or (MyCheckTransaction_Old = "modify" And myb = "yes") Or (MyCheckTransaction = "modify_fromNew" And MyCheckTransaction_Old = "modify_fromNew") Then
                TFindex = TFindex + 1
                newTranForm(TFindex) = New transactionform
            End If

            modifyBillVoucher = dt.Rows(0).Item("voucher")
            newTranForm(TFindex).MeAsChallan = MeAsChallan
            newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, SqlString, mytype, dt.Rows(0).Item("account"))
            ' The target is marked "modify_fromNew". A later failed move from that form then takes
            ' the first unwind branch and pops it off the stack.
            newTranForm(TFindex).MyCheckTransaction = "modify_fromNew"

            If myb = "yes" Then
                newTranForm(TFindex).myBaseLoad()
            End If
            newTranForm(TFindex).MyVoucherNo = modifyBillVoucher

            ' Concatenating String.Empty turns a null unid into an empty string before Trim. The
            ' full found row is passed so ModifyBill can read its other columns.
            newTranForm(TFindex).ModifyBill(modifyBillVoucher, SqlString, Trim(dt.Rows(0).Item("unid") & String.Empty), dt.Rows(0))
            newTranForm(TFindex).MODIFY_BILL_BUTTONS()

            newTranForm(TFindex).Show()
            pleasewaitform.Close()
            WaitShadow.Close()
            Exit Sub
        Else
            pleasewaitform.Close()
            WaitShadow.Close()

            ' When a form opened by navigation finds nothing and is not the first slot, it is
            ' closed and TFindex drops by one. For example, 3 becomes 2, and the form in slot 2 is
            ' re-enabled with the saved state.
            If MyCheckTransaction = "modify_fromNew" And TFindex > 1 Then

                newTranForm(TFindex).Close()
                TFindex = TFindex - 1

                MyCheckTransaction = MyCheckTransaction_Old
                newTranForm(TFindex).Enabled = True
                newTranForm(TFindex).Focus()

                Exit Sub
            ElseIf MyCheckTransaction = "modify" And MyCheckTransaction_Old = "modify" And TFindex = 1 Then
                Me.Enabled = True
                Me.Focus()
                Exit Sub
            ElseIf ((MyCheckTransaction = "modify_fromNew") Or (MyCheckTransaction = "modify")) And TFindex = 1 Then
                MyCheckTransaction = MyCheckTransaction_Old
                ModifyButtons_ExitFunction()
                Exit Sub
            End If

            ' Any other state just gives control back to this form.
            Me.Enabled = True
            Me.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Renumbers the loaded voucher from oldBillNo to the number now in txtBillNo, first in memory
    ''' and then in the database. meChanged and meModifyOrNot are set so other code can see the form
    ''' has been altered.
    ''' </summary>
    Public Sub Update_ModifyBill_BillNo()
        meChanged = True
        Dim dbConn As New OleDb.OleDbConnection
        dbConn.ConnectionString = connectionString
        dbConn.Open()
        Dim sqlstr As String = String.Empty

        ' The cached detail and master rows take the new number, so later saves from this form do
        ' not write the old number back.
        For Each row As DataRow In dtDis.Rows
            row.Item("vcn") = Trim(txtBillNo.Text)
        Next
        For Each ro In mydtMdis.Rows
            Dim myro As DataRow = ro
            If MeAsChallan = False Then
                myro.Item("vcn") = Trim(txtBillNo.Text)
            Else
                myro.Item("challan") = Trim(txtBillNo.Text)
            End If
        Next

        ' Only the mdis row of this voucher that still carries oldBillNo changes. If oldBillNo
        ' does not match, the statement updates zero rows and raises no error. The transfer column
        ' is cleared in the same statement.
        If MeAsChallan = False Then
            sqlstr = "UPDATE mdis SET transfer='',vcn=? where voucher=" & MyVoucherNo & " and vcn=?"
        Else
            sqlstr = "UPDATE mdis SET transfer='',challan=? where voucher=" & MyVoucherNo & " and challan=?"
        End If
        Dim sqlcmd As New OleDbCommand
        sqlcmd.Connection = dbConn
        sqlcmd.CommandText = sqlstr
        sqlcmd.Parameters.AddWithValue("@vcn", txtBillNo.Text)
        sqlcmd.Parameters.AddWithValue("@oldvcn", oldBillNo.ToString)
        sqlcmd.ExecuteNonQuery()

        ' The detail rows in dis use the same voucher-plus-old-number match.
        sqlstr = "UPDATE dis SET vcn=? where voucher=" & MyVoucherNo & " and vcn=?"

        Dim sqlcmd1 As New OleDbCommand
        sqlcmd1.Connection = dbConn
        sqlcmd1.CommandText = sqlstr
        sqlcmd1.Parameters.AddWithValue("@vcn", txtBillNo.Text)
        sqlcmd1.Parameters.AddWithValue("@oldvcn", oldBillNo.ToString)
        sqlcmd1.ExecuteNonQuery()
        ' The voucher record stores the new number in remark and clears ordno1, whatever its old
        ' values were.
        sqlstr = "UPDATE vouchers SET ordno1='',remark = ? where voucher=" & MyVoucherNo

        Dim sqlcmd2 As New OleDbCommand
        sqlcmd2.Connection = dbConn
        sqlcmd2.CommandText = sqlstr
        sqlcmd2.Parameters.AddWithValue("@remark", txtBillNo.Text)
        sqlcmd2.ExecuteNonQuery()

        meModifyOrNot = True
        ' The pendings rows of the voucher are matched by voucher alone, with no old-number
        ' condition.
        sqlstr = "update pendings set vcn=? where voucher=" & MyVoucherNo
        Dim sqlcmd3 As New OleDbCommand
        sqlcmd3.Connection = dbConn
        sqlcmd3.CommandText = sqlstr
        sqlcmd3.Parameters.AddWithValue("@vcn", txtBillNo.Text)
        sqlcmd3.ExecuteNonQuery()

        ' Rows in pend that point to this voucher as an adjustment also take the new number, so
        ' both sides of an adjustment show it.
        sqlstr = "update pend set vcn=? where voucher=" & MyVoucherNo & " or adjvoucher=" & MyVoucherNo
        Dim sqlcmd4 As New OleDbCommand
        sqlcmd4.Connection = dbConn
        sqlcmd4.CommandText = sqlstr
        sqlcmd4.Parameters.AddWithValue("@vcn", txtBillNo.Text)

        sqlcmd4.ExecuteNonQuery()
        dbConn.Close()
        Dim myInvtype As String = String.Empty
        If MeAsChallan = False Then
            ' The type code and bill/challan mode map to a log label. For example, "S" on a bill
            ' gives "Sale-Bill", and on a challan it gives "Sale-Challan". An unlisted code gives
            ' an empty string.
            myInvtype = IIf(mdistype(TFindex) = "S", "Sale-Bill", IIf(mdistype(TFindex) = "P", "Purch-Bill", IIf(mdistype(TFindex) = "R", "S/R-Bill", IIf(mdistype(TFindex) = "B", "P/R-Bill", IIf(mdistype(TFindex) = "W", "SW/S-Bill", IIf(mdistype(TFindex) = "Q", "PW/S-Bill", IIf(mdistype(TFindex) = "O", "R/I-Bill", IIf(mdistype(TFindex) = "C", "R/R-Bill", IIf(mdistype(TFindex) = "L", "O/I-Bill", IIf(mdistype(TFindex) = "D", "O/R-Bill", IIf(mdistype(TFindex) = "V", "SO-Bill", IIf(mdistype(TFindex) = "M", "RI-Bill", IIf(mdistype(TFindex) = "N", "RR-Bill", "")))))))))))))
        Else
            myInvtype = IIf(mdistype(TFindex) = "S", "Sale-Challan", IIf(mdistype(TFindex) = "P", "Purch-Challan", IIf(mdistype(TFindex) = "R", "S/R-Challan", IIf(mdistype(TFindex) = "B", "P/R-Challan", IIf(mdistype(TFindex) = "W", "SW/S-Challan", IIf(mdistype(TFindex) = "Q", "PW/S-Challan", IIf(mdistype(TFindex) = "O", "R/I-Challan", IIf(mdistype(TFindex) = "C", "R/R-Challan", IIf(mdistype(TFindex) = "L", "O/I-Challan", IIf(mdistype(TFindex) = "D", "O/R-Challan", IIf(mdistype(TFindex) = "V", "SO-Challan", IIf(mdistype(TFindex) = "M", "RI-Challan", IIf(mdistype(TFindex) = "N", "RR-Challan", "")))))))))))))
        End If
        ' Logging runs only when the LogBook setting is "M" or "B". It writes a pair of entries:
        ' the new state tagged "Last", then the old one tagged "Prev".
        If setupmodule.Setting.LogBook = "M" Or setupmodule.Setting.LogBook = "B" Then
            ' Commas are stripped from the displayed net amount, so "1,250.00" is logged as
            ' "1250.00".
            LogIn_LogOut(New PowerModule.UserLogBookClass With {.WorkType = "Modify-No.", .Ext = compid, .TranType = myInvtype, .TranNo = txtBillNo.Text, .TranDt = txtBillDate.Text, .TranAmt = Replace(lblNetAmount.Text, ",", ""), .TranStatus = txtStatus.Text, .TranParty = MyPartyName & ", " & MyPartyCity, .Misc1 = "", .Misc2 = "Last", .Misc3 = "", .Misc4 = "", .Voucher = MyVoucherNo, .Unid = myUniqueId})
            ' The old entry takes its number, date, amount, status and party from the saved old
            ' values, and Misc1 "O" marks it as the original.
            LogIn_LogOut(New PowerModule.UserLogBookClass With {.WorkType = "Modify-No.", .Ext = compid, .TranType = myInvtype, .TranNo = oldBillNo, .TranDt = oldBillDate, .TranAmt = oldBillamount, .TranStatus = oldStatus.TrimEnd, .TranParty = oldMyPartyName & ", " & oldMyPartyCity, .Misc1 = "O", .Misc2 = "Prev", .Misc3 = "", .Misc4 = "", .Voucher = MyVoucherNo, .Unid = myUniqueId})
        End If

    End Sub

End Class
