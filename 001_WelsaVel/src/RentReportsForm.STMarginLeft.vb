Partial Public Class RentReportsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Left edge of the rent statements (RentReportsForm.ItemDeleveryPrintAndReceive): headings are centred on PageWidth
    ''' from here and rules run from here to PageWidth past it. The other rent reports draw from
    ''' x = 50 as well.
    ''' </summary>
    Private STMarginLeft As Integer = 50
End Class
