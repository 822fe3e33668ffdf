Partial Public Class StockStatusForm
    ''' <summary>
    ''' The item picked with Enter in the stock list, and its opening, purchase (O_y), sales (B_y)
    ''' and balance figures as the list shows them.
    ''' </summary>
    Public Single_Itemledgerid As Double
    Public ItemBalance, ItemOpening, ItemPurchaseTot, ItemSalesTot As Double
End Class
