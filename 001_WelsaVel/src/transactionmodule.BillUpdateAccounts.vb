' Posts a bill to the accounts by choosing a posting routine from the first master row's Type and
' invtype, and returns the vouchers that routine produces. If group accounts are enabled, the
' party code is first swapped for its ledger group account. GST routines run on a started Task and
' their voucher list is returned. Non-GST routines run synchronously, and their results are not
' kept.
Imports System.Data.OleDb

Partial Module transactionmodule

    ''' <summary>
    ''' Only row 0 of myDtMdisForVoucher is read. The result is an empty list when that table has no
    ''' rows, when no branch matches, when a non-GST branch runs, or when an exception occurs.
    ''' </summary>
    Public Async Function BillUpdate_Accounts(voucherno As Double, entryno As String, ByVal mdistype As String, ByVal myDtMdisForVoucher As DataTable, ByVal myDtDisForVoucher As DataTable, ByVal myDtPayModesVoucher As DataTable) As Task(Of List(Of AccountVoucherClass))
        Dim msg As String = String.Empty
        Dim strQuery As String
        Dim cmdtemp As New OleDbCommand
        Dim dataAdapterMdis As OleDbDataAdapter
        Dim dataAdapterDis As OleDbDataAdapter
        Dim dataAdapterPaymodes As OleDbDataAdapter
        Dim datasetMdis As New DataSet
        Dim datasetDis As DataSet
        Dim datasetPaymodes As DataSet
        Dim balance As Double
        Dim add As Double
        Dim less As Double
        Dim myAccountVoucherClasses As New List(Of AccountVoucherClass)

        Try
            If myDtMdisForVoucher.Rows.Count > 0 Then
                Dim myRow As DataRow = myDtMdisForVoucher.Rows(0)
                ' The codep rewrite happens before dispatch so every posting routine sees the
                ' group code, e.g. codep 'A12' whose ledger gAcc is 'G3' becomes 'G3'. A blank or
                ' null gAcc leaves codep unchanged.
                If Setting.GroupOfAccounts = "Y" Then
                    For Each ledgrow As DataRow In dtLedger.Select("id='" & myDtMdisForVoucher.Rows(0).Item("codep") & "'")
                        If Not IsDBNull(ledgrow.Item("gAcc")) Then
                            If (ledgrow.Item("gAcc") & String.Empty).ToString.Trim.Length > 0 Then
                                myDtMdisForVoucher.Rows(0).Item("codep") = ledgrow.Item("gAcc")
                            End If
                        End If
                    Next
                End If
                ' Sales-side types are S, R, W, O, DS and CS.
                If myRow.Item("Type").ToString = "S" Or myRow.Item("Type").ToString = "R" Or myRow.Item("Type").ToString = "W" Or myRow.Item("Type").ToString = "O" Or myRow.Item("Type").ToString = "DS" Or
                   myRow.Item("Type").ToString = "CS" Then
                    ' GST sales also receive the payment-modes table, which the other routines
                    ' never get.
                    If myRow.Item("invtype") = "G" Then
                        Dim myTask As New Task(Of List(Of AccountVoucherClass))(Function() BillUpdate_Accounts_Sales_GST(myDtMdisForVoucher, myDtDisForVoucher, voucherno, entryno, myDtPayModesVoucher))
                        myTask.Start()
                        myAccountVoucherClasses = Await myTask
                    Else
                        BillUpdate_Accounts_Sales(myDtMdisForVoucher, myDtDisForVoucher, voucherno, entryno)
                    End If
                ElseIf myRow.Item("Type").ToString = "P" Or myRow.Item("Type").ToString = "B" Or myRow.Item("Type").ToString = "Q" Or myRow.Item("Type").ToString = "C" Or
                myRow.Item("Type").ToString = "CP" Or myRow.Item("Type").ToString = "DP" Then
                    If myRow.Item("invtype") = "G" Then
                        Dim myTask As New Task(Of List(Of AccountVoucherClass))(Function() BillUpdate_Accounts_Purchase_GST(myDtMdisForVoucher, myDtDisForVoucher, voucherno, entryno))
                        myTask.Start()
                        myAccountVoucherClasses = Await myTask
                    Else
                        BillUpdate_Accounts_Purchase(myDtMdisForVoucher, myDtDisForVoucher, voucherno, entryno)
                    End If
                ElseIf myRow.Item("Type").ToString = "L" And Setting.OtherIssueInAccounts = "Y" Then
                    Dim myTask As New Task(Of List(Of AccountVoucherClass))(Function() BillUpdate_Accounts_OthersIssue(myDtMdisForVoucher, voucherno, entryno))
                    myTask.Start()
                    myAccountVoucherClasses = Await myTask
                ElseIf myRow.Item("Type").ToString = "D" And Setting.OtherReceiveInAccounts = "Y" Then
                    Dim myTask As New Task(Of List(Of AccountVoucherClass))(Function() BillUpdate_Accounts_OthersReceive(myDtMdisForVoucher, voucherno, entryno))
                    myTask.Start()
                    myAccountVoucherClasses = Await myTask
                End If

            End If

        Catch ex As Exception
            ' The error is shown and swallowed. Each assignment is the last step of its branch, so
            ' the caller receives an empty list after any exception.
            MsgBox(ex.ToString)


        End Try
        Return myAccountVoucherClasses
    End Function

End Module
