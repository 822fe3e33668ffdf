' Adds to the form a public method that takes one string and has an empty body.
Imports System.Data.SqlClient

Partial Public Class WineReportsForm
    Inherits System.Windows.Forms.Form

#Region "Export To Excel"

    Public Sub ReportExport_Summary(ByVal Open As String)

    End Sub


#End Region

End Class
