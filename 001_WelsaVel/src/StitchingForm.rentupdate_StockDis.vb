Partial Public Class StitchingForm
    ''' <summary>
    ''' Posts the stock effect of the entry's dis rows (negated when deleting) through the
    ''' transaction module's update_StockDis.
    ''' </summary>
    Private Sub rentupdate_StockDis(ByVal dtDis As DataTable)
        update_StockDis(dtDis)
    End Sub
End Class
