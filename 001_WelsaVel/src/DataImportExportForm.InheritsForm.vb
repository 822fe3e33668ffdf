Partial Public Class DataImportExportForm
    Inherits System.Windows.Forms.Form
End Class
