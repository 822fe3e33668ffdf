' Builds the form's controls, makes it an MDI child of MainMdi, then shows mainform.
Imports System.Data.SqlClient
Public Class DailyDispatchSummaryReportForm
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
End Class
