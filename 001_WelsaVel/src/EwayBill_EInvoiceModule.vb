''' <summary>
''' Defines plain data classes that describe an e-way bill document as nested objects: a root object
''' holds a version string and a list of bills, and each bill carries supplier and recipient
''' details, tax totals, transport details and its own list of line items. None of the classes has
''' methods or validation, so callers must fill in and check every value.
''' </summary>
Module EwayBill_EInvoiceModule
    Public Class EWayBillJson
        Public Property version As String
        ''' <summary>
        ''' Created with New, so a fresh root object starts with an empty list rather than Nothing,
        ''' and bills can be added straight away.
        ''' </summary>
        Public Property billLists As New List(Of billLists)
    End Class
    Public Class billLists
        Public Property userGstin As String
        Public Property supplyType As String
        Public Property subSupplyType As Integer
        Public Property docType As String
        Public Property docNo As String
        Public Property docDate As String
        Public Property transType As Integer
        Public Property fromGstin As String
        Public Property fromTrdName As String
        Public Property fromAddr1 As String
        Public Property fromAddr2 As String
        Public Property fromPlace As String
        ''' <summary>
        ''' Pincodes are held as numbers, so a leading zero in a code would not be kept.
        ''' </summary>
        Public Property fromPincode As Long
        Public Property fromStateCode As Integer
        Public Property actualFromStateCode As Integer

        Public Property toGstin As String
        Public Property toTrdName As String
        Public Property toAddr1 As String
        Public Property toAddr2 As String
        Public Property toPlace As String
        Public Property toPincode As Long
        Public Property toStateCode As Integer
        Public Property actualToStateCode As Integer

        Public Property totalValue As Double
        Public Property cgstValue As Double
        Public Property sgstValue As Double
        Public Property igstValue As Double
        Public Property cessValue As Double
        Public Property TotNonAdvolVal As Double
        Public Property OthValue As Double
        Public Property totInvValue As Double
        Public Property transMode As Integer
        ''' <summary>
        ''' Unlike the other numeric fields, distance is stored as a string, so no numeric range is
        ''' enforced here.
        ''' </summary>
        Public Property transDistance As String
        Public Property transporterName As String
        Public Property transporterId As String
        Public Property transDocNo As String
        Public Property transDocDate As String
        Public Property vehicleNo As String
        Public Property vehicleType As String
        Public Property mainHsnCode As Long
        ''' <summary>
        ''' Like billLists, this starts as an empty list, so items can be added to a new bill
        ''' without creating the list first.
        ''' </summary>
        Public Property itemList As New List(Of EwayBill_itemList)
    End Class
    Public Class EwayBill_itemList
        Public Property itemNo As Integer
        Public Property productName As String
        Public Property productDesc As String
        Public Property hsnCode As Long
        Public Property quantity As Double
        Public Property qtyUnit As String
        Public Property taxableAmount As Double
        ''' <summary>
        ''' Items carry tax rates while the bill carries summed tax values, and nothing in these
        ''' classes keeps the two consistent.
        ''' </summary>
        Public Property sgstRate As Double
        Public Property cgstRate As Double
        Public Property igstRate As Double
        Public Property cessRate As Double
        Public Property cessNonAdvol As Double

    End Class
End Module
