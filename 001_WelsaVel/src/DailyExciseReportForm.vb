''' <summary>
''' The date-wise stock sales analysis (Daily Working menu): the stock sales analysis form under
''' its own name, so the selection lists it opens (groups, godown, party, city, salesman, area,
''' route), which pass Me.Name, return their choices to this form and not to the
''' StockSalesAnalysisForm default instance.
''' </summary>
Public Class DailyExciseReportForm
    Inherits StockSalesAnalysisForm

    Public Sub New()
        MyBase.New()
        Me.Name = "DailyExciseReportForm"
    End Sub
End Class
