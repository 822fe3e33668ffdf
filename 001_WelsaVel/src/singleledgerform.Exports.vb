Partial Friend Class singleledgerform
    Inherits System.Windows.Forms.Form

    ' The export tasks Reports_ExportsAll starts, one per ledger layout in txtPage. Each runs the
    ' layout's Excel export ("excel": save and show) with the form's progress reporter. The layouts
    ' without an export of their own (Small Ledger, All Months, Less Bill Small) and the direct export
    ' write the ledger as it stands in the grid, through the export of the matching full layout.

    Private Function Export_DirectExport() As Boolean
        Return ReportExport("excel", myProgress)
    End Function

    Private Function Export_FulPageLedger() As Boolean
        Return ReportExport_FullPageLedger("excel", myProgress)
    End Function

    Private Function Export_FulPageMonth() As Boolean
        Return ReportExport_FullPageLedgerMonthlyDaily("excel", myProgress)
    End Function

    Private Function Export_BillofLedger() As Boolean
        Return ReportExport_BillOfLedger("excel", myProgress)
    End Function

    Private Function Export_SmallLedger() As Boolean
        Return ReportExport("excel", myProgress)
    End Function

    Private Function Export_LessBill() As Boolean
        Return ReportExport_LessBillLedger("excel", myProgress)
    End Function

    Private Function Export_LessBillSmall() As Boolean
        Return ReportExport_LessBillLedger("excel", myProgress)
    End Function

    Private Function Export_AllMonths() As Boolean
        Return ReportExport_FullPageLedgerMonthlyDaily("excel", myProgress)
    End Function
End Class
