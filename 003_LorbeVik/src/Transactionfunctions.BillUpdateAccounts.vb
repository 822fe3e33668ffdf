' Picks and runs the account-voucher builder for one bill, based on the first row of the master
' table. When group accounts are enabled, the party code is first swapped for its ledger group
' account. A sales bill ("S") then goes to the GST sales builder, and an other-issue bill ("L")
' goes to the other-issue builder. Each runs on a started task whose list is awaited and returned.
Imports System.Data.OleDb
Imports LorbeVik.TransactionDataClasses

Partial Module Transactionfunctions
    Async Function BillUpdate_Accounts(ByVal voucherno As Double, ByVal unid As String, ByVal entryno As String, ByVal mdistype As String, ByVal myDtMdisForVoucher As DataTable, ByVal myDtDisForVoucher As DataTable, ByVal myDtPayModesVoucher As DataTable) As Task(Of List(Of AccountVoucherClass))
        ''Product Accounting Section
        Dim acVoucherClass As AccountVoucherClass

        Dim TotalDis As Double = 0
        Dim acClass As AccountVoucherClass
        Dim sql As String = String.Empty
        Dim mcmd As New OleDbCommand
        Dim DsAccount As New DataSet
        '''''''''FIND ACCOUNT CODE TO BILL PARTY'''''''''''''''''
        Dim accrows() As DataRow
        Dim accRow As DataRow
        Dim myList As New List(Of AccountVoucherClass)
        Try
            If myDtMdisForVoucher.Rows.Count > 0 Then
                ''''''''FIND ACCOUNT CODE TO BILL PARTY'''''''''''''''''
                If stp_GroupOfAccounts = "Y" Then
                    ' Any replacement of codep is written into the caller's table, so the chosen
                    ' builder and the caller both see the group account. If several ledger rows
                    ' match, the last one with a non-blank gAcc wins.
                    accrows = dtLedger.Select("id='" & myDtMdisForVoucher.Rows(0).Item("codep") & "'")
                    For Each accRow In accrows
                        If IsDBNull(accRow.Item("gAcc")) = False Then
                            If (accRow.Item("gAcc") & String.Empty).ToString.Trim.Length > 0 Then
                                myDtMdisForVoucher.Rows(0).Item("codep") = accRow.Item("gAcc")
                            End If
                        End If
                    Next
                End If
                If myDtMdisForVoucher.Rows(0).Item("Type").ToString = "S" Then
                    Dim salesTask As New Task(Of List(Of AccountVoucherClass))(Function() BillUpdate_Accounts_Sales_GST(myDtMdisForVoucher, myDtDisForVoucher, voucherno, unid, entryno, myDtPayModesVoucher))
                    salesTask.Start()
                    myList = Await salesTask
                ElseIf myDtMdisForVoucher.Rows(0).Item("Type").ToString = "L" And stp_OtherIssueInAccounts = "Y" Then
                    Dim issueTask As New Task(Of List(Of AccountVoucherClass))(Function() BillUpdate_Accounts_OthersIssue(myDtMdisForVoucher, voucherno, unid, entryno))
                    issueTask.Start()
                    myList = Await issueTask
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' This list is empty when there are no master rows, no type matched, or an exception was
        ' shown.
        Return myList

    End Function
End Module
