' Stand-in for the TaxProEWB client library (namespace TaxProEWB.API): the session, request and answer classes
' the program uses with the e-way bill portal.
Namespace Global.TaxProEWB.API

    Public Class EWBAPILoginDetails
        Public Property EwbGstin As String
        Public Property EwbUserID As String
        Public Property EwbPassword As String
        Public Property EwbAppKey As String
        Public Property EwbAuthToken As String
        Public Property EwbSEK As String
        Public Property EwbTokenExp As Date
    End Class

    Public Class EWBAPISetting
        Public Property GSPName As String
        Public Property AspUserId As String
        Public Property AspPassword As String
        Public Property BaseUrl As String
    End Class

    Public Class EWBSession
        Public Property EwbApiLoginDetails As EWBAPILoginDetails
        Public Property EwbApiSetting As EWBAPISetting

        ''' <summary>Makes the session with its API settings and/or login details (empty, for the caller to fill).</summary>
        Public Sub New(Optional withApiSetting As Boolean = True, Optional withLoginDetails As Boolean = True)
            If withApiSetting Then EwbApiSetting = New EWBAPISetting()
            If withLoginDetails Then EwbApiLoginDetails = New EWBAPILoginDetails()
        End Sub
    End Class

    ''' <summary>An answer of the portal: IsSuccess, the outcome text (the errors when it failed) and the answer object.</summary>
    Public Class TxnRespWithObj(Of T)
        Public Property IsSuccess As Boolean
        Public Property TxnOutcome As String = ""
        Public Property RespObj As T
    End Class

    Public Class ReqGenEwbPl
        Public Property supplyType As String
        Public Property subSupplyType As String
        Public Property subSupplyDesc As String
        Public Property docType As String
        Public Property docNo As String
        Public Property docDate As String
        Public Property transactionType As Integer
        Public Property fromGstin As String
        Public Property fromTrdName As String
        Public Property fromAddr1 As String
        Public Property fromAddr2 As String
        Public Property fromPlace As String
        Public Property fromPincode As Integer
        Public Property fromStateCode As Integer
        Public Property actFromStateCode As Integer
        Public Property toGstin As String
        Public Property toTrdName As String
        Public Property toAddr1 As String
        Public Property toAddr2 As String
        Public Property toPlace As String
        Public Property toPincode As Integer
        Public Property toStateCode As Integer
        Public Property actToStateCode As Integer
        Public Property shipToTradeName As String
        Public Property shipToGSTIN As String
        Public Property totalValue As Double
        Public Property cgstValue As Double
        Public Property sgstValue As Double
        Public Property igstValue As Double
        Public Property cessValue As Double
        Public Property otherValue As Double
        Public Property totInvValue As Double
        Public Property transporterId As String
        Public Property transporterName As String
        Public Property transDocNo As String
        Public Property transDocDate As String
        Public Property transMode As String
        Public Property transDistance As String
        Public Property vehicleNo As String
        Public Property vehicleType As String
        Public Property itemList As List(Of ItemListInReqEWBpl)

        Public Class ItemListInReqEWBpl
            Public Property productName As String
            Public Property productDesc As String
            Public Property hsnCode As Integer
            Public Property quantity As Double
            Public Property qtyUnit As String
            Public Property cgstRate As Double
            Public Property sgstRate As Double
            Public Property igstRate As Double
            Public Property cessRate As Double
            Public Property cessNonAdvol As Double
            Public Property taxableAmount As Double
        End Class
    End Class

    Public Class RespGenEwbPl
        Public Property ewayBillNo As Long
        Public Property ewayBillDate As String
        Public Property validUpto As String
        Public Property alert As String
    End Class

    ''' <summary>A generated bill as the portal keeps it: the request, its number, dates and validity.</summary>
    Public Class RespGetEWBDetail
        Public Property ewbNo As Long
        Public Property ewayBillDate As String
        Public Property genMode As String
        Public Property userGstin As String
        Public Property status As String
        Public Property actualDist As Integer
        Public Property noValidDays As Integer
        Public Property validUpto As String
        Public Property request As ReqGenEwbPl
    End Class

End Namespace
