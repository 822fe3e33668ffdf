''' <summary>
''' The state the bill and report printing routines share while they fill a print format
''' (VoucherPrintingModule, LaserFormatModule, JobCardModule, SchoolModule, the report forms).
''' A format line holds placeholders "[name.length.decimals]"; the routines cut them out of the
''' line (fld, stPOS, enPOS, FndPOS, LineLng), split them into Vari_Name, Vari_Length, Vari_Deci,
''' Vari_SP/Vari_SPL (substring) and Vari_Align, put the value in Print_Text and build the printed
''' line in LineString. The paged reports keep their page and row counts here.
''' </summary>
Module modBillFormating

    ' The format being printed (mdoc: type, name, details, head; head "D.M.P." is a dot-matrix format).
    Public formatTyp As String = String.Empty
    Public FormatName As String = String.Empty
    Public FormatDetail As String = String.Empty
    Public formatHead As String = String.Empty

    ' One placeholder of a format line.
    Public Vari_Name As String = String.Empty
    Public Vari_Length As Integer
    Public Vari_Deci As Integer
    Public Vari_SP As Integer
    Public Vari_SPL As Integer
    Public Vari_Align As String = String.Empty
    Public variabel As String = String.Empty
    Public varLng As Integer
    Public Print_Text As String = String.Empty

    ' The format line being filled: its text, its length and the positions of the current
    ' placeholder ("[" at stPOS, "]" at enPOS) and of the end of the last one (FndPOS).
    Public fld As String = String.Empty
    Public LineLng As Integer
    Public stPOS As Integer
    Public enPOS As Integer
    Public FndPOS As Integer
    Public LineString As String = String.Empty
    ' Set when a "font" placeholder was met on the line.
    Public fnt As Boolean

    ' Line and item counters of the printed bill.
    Public SERIALNO As Integer
    Public sn As Integer
    Public totalItemsInBill As Integer

    ' Running bill totals (BF_ fields) that the label and job-card routines print plus the current
    ' line's value: discounts 1 and 2, sub-total, quantity, free quantity, MRP and tax.
    Public BF_DISA1, BF_DISA2, BF_SUBTOTAL, BF_TOTQTY, BF_TOTFQT, BF_TOTMRP, BF_TAXAMO As Double

    ' Paged reports: rows to print and the pages they make.
    Public totalRows As Integer
    Public totalPage As Integer

End Module
