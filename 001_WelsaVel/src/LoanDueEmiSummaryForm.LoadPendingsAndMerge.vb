' Runs the pending-EMI query for the chosen supplier and MergeData on background Tasks, awaiting
' each and showing any exception in a message box.
Partial Public Class LoanDueEmiSummaryForm
    Inherits Form

#Region "PendingsAfterMerge"
    Public Async Function LoadPendings() As Task(Of DataTable)
        Dim DtTemp As New DataTable
        Try
            Dim MyTsk As Task(Of DataTable) = New Task(Of DataTable)(Function() FillDataTable("EXEC [SpLoanDueEmiForSummaryPendings] " & Val(txtSupplier.Tag)))
            MyTsk.Start()
            DtTemp = Await MyTsk
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' On failure the caller gets an empty table, not Nothing.
        Return DtTemp
    End Function

    Public Async Function LoadMergeData(MyDtPend As DataTable) As Task(Of Boolean)
        ' Nothing for a Boolean is False, so a failure returns False.
        Dim Resp As Boolean = Nothing
        Try
            Dim MyTsk As Task(Of Boolean) = New Task(Of Boolean)(Function() MergeData(MyDtPend))
            MyTsk.Start()
            Resp = Await MyTsk
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return Resp
    End Function
#End Region

End Class
