' Builds a task around GstR1_Sales_SummeryGettingData, starts it and awaits it, so the caller
' receives that DataSet without blocking while it loads.
Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form


    Public Async Function GstR1_Sales_SummeryGetData() As Threading.Tasks.Task(Of DataSet)


        Dim dsreport As DataSet = New DataSet

        Dim loadTask As New Task(Of DataSet)(Function() GstR1_Sales_SummeryGettingData())
        loadTask.Start()
        dsreport = Await loadTask

        Return dsreport

    End Function


End Class
