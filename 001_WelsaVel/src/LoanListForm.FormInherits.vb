Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

End Class
