' Declares Newtonsoft.Json data classes for a UPI payment exchange. They cover a status reply with
' its decrypted detail fields, a collection-refund request, a refund-status request, a refund
' reply with nested refund details, and an incoming callback payload. Most properties carry
' JsonProperty attributes, so the wire key names are fixed regardless of the VB property names,
' and the classes hold no logic beyond default values. CredentialsWavesDto is the only type with a
' constructor: it picks a partner key and seller identifier pair from a CredentialEnumType value,
' and a PartnerKey property of the same name appears on both request DTOs.
Imports Newtonsoft.Json

''' <summary>
''' Without JsonProperty attributes, Newtonsoft matches keys to these property names as written, and
''' on deserialization that match ignores case.
''' </summary>
Public Class UpiStatusResponse
    Public Property status As String
    Public Property decryptedResponse As String
End Class


Public Class UpiStatusDecryptedResponse
    <JsonProperty("status")>
    Public Property Status As String

    <JsonProperty("responseCode")>
    Public Property ResponseCode As String

    <JsonProperty("responseMessage")>
    Public Property ResponseMessage As String

    <JsonProperty("amount")>
    Public Property Amount As String

    <JsonProperty("txnStatus")>
    Public Property TxnStatus As String

    <JsonProperty("sellerIdentifier")>
    Public Property SellerIdentifier As String

    <JsonProperty("npciTxnId")>
    Public Property NpciTxnId As String

    <JsonProperty("rrn")>
    Public Property Rrn As String

    <JsonProperty("payerVpa")>
    Public Property PayerVpa As String

    <JsonProperty("payerName")>
    Public Property PayerName As String

    <JsonProperty("mode")>
    Public Property Mode As String

    <JsonProperty("orderId")>
    Public Property OrderId As String

    <JsonProperty("rejectReason")>
    Public Property RejectReason As String

    <JsonProperty("payerAccType")>
    Public Property PayerAccType As String

    <JsonProperty("transactionTimestamp")>
    Public Property TransactionTimestamp As String
End Class

''' <summary>
''' ActionName, RefundType and p4 are already filled by initializers, so a caller sets only the
''' reference, key, original transaction id, amount, remarks and p1 to p3; any of those left unset
''' serialize as null.
''' </summary>
Public Class CollectionRefundRequestDto
    <JsonProperty("requestReferenceNumber")>
    Property RequestReferenceNumber As String

    <JsonProperty("actionName")> Property ActionName As String = "PS_COLLECTION_REFUND"

    <JsonProperty("partnerKey")>
    Property PartnerKey As String

    <JsonProperty("originalNpciTxnId")> Property OriginalNpciTxnId As String

    <JsonProperty("refundAmount")>
    Property RefundAmount As String

    <JsonProperty("remarks")>
    Property Remarks As String

    <JsonProperty("refundType")> Property RefundType As String = "ONLINE"

    <JsonProperty("p1")>
    Property p1 As String

    <JsonProperty("p2")>
    Property p2 As String
    <JsonProperty("p3")>
    Property p3 As String
    <JsonProperty("p4")>
    Property p4 As String = "ONLINE"
End Class

Public Class RefundStatusRequestDto
    <JsonProperty("actionName")> Property ActionName As String = "PS_COLLECTION_REFUND_STATUS"

    <JsonProperty("partnerKey")>
    Property PartnerKey As String

    ''' <summary>
    ''' The reference number goes out under the key p1, so here the wire name and the property name
    ''' differ.
    ''' </summary>
    <JsonProperty("p1")>
    Property RequestReferenceNumber As String
End Class

Public Class RefundDetails
    <JsonProperty("RefundNPCITxnId")>
    Property RefundNPCITxnId As String
    <JsonProperty("RefundRRN")>
    Property RefundRRN As String
    <JsonProperty("RefundAmount")>
    Property RefundAmount As String
    <JsonProperty("RefundType")>
    Property RefundType As String
    <JsonProperty("RefundInitiationDate")>
    Property RefundInitiationDate As String
End Class

Public Class RefundResponseDto
    <JsonProperty("requestReferenceNumber")>
    Property RequestReferenceNumber As String
    <JsonProperty("status")>
    Property Status As String

    <JsonProperty("responseCode")>
    Property ResponseCode As String
    <JsonProperty("responseMessage")>
    Property ResponseMessage As String
    <JsonProperty("yppReferenceNumber")>
    Property YppReferenceNumber As String

    <JsonProperty("txnStatus")>
    Property TxnStatus As String

    ''' <summary>
    ''' The key contains a space, so the nested object binds only when the reply uses exactly that
    ''' key; any other spelling leaves RefundDetails as Nothing.
    ''' </summary>
    <JsonProperty("refund Details")>
    Property RefundDetails As RefundDetails

    <JsonProperty("switchResponseCode")>
    Property SwitchResponseCode As String

    <JsonProperty("switchResponseMessage")>
    Property SwitchResponseMessage As String
End Class


Public Class CredentialsWavesDto
    Property PartnerKey As String
    Property SellerIdentifier As String
    ''' <summary>
    ''' Only UAT and PROD assign values; any other CredentialEnumType leaves both properties Nothing
    ''' without raising an error.
    ''' </summary>
    Sub New(type As CredentialEnumType)
        If type = CredentialEnumType.UAT Then
            Me.PartnerKey = "<UAT_PARTNER_KEY>"
            Me.SellerIdentifier = "<UAT_SELLER_ID>"

        ElseIf type = CredentialEnumType.PROD Then
            Me.PartnerKey = "<PROD_PARTNER_KEY>"
            Me.SellerIdentifier = "<PROD_SELLER_ID>"
        End If
    End Sub
End Class

Public Class CallBackResponse
    <JsonProperty("gatewayResponseStatus")>
    Public Property GatewayResponseStatus As String

    ''' <summary>
    ''' Amount and TransactionTimestamp are value types: a missing key leaves 0 and
    ''' DateTime.MinValue, while an explicit JSON null makes Newtonsoft throw during
    ''' deserialization.
    ''' </summary>
    <JsonProperty("amount")>
    Public Property Amount As Decimal

    <JsonProperty("gatewayTransactionId")>
    Public Property GatewayTransactionId As String

    <JsonProperty("gatewayReferenceId")>
    Public Property GatewayReferenceId As String

    <JsonProperty("rejectReason")>
    Public Property RejectReason As String

    ''' <summary>
    ''' payeeVPA and payerVPA differ by one letter and bind to separate properties.
    ''' </summary>
    <JsonProperty("payeeVPA")>
    Public Property PayeeVPA As String

    <JsonProperty("payerName")>
    Public Property PayerName As String

    <JsonProperty("payerAccType")>
    Public Property PayerAccType As String

    <JsonProperty("payerVPA")>
    Public Property PayerVPA As String

    <JsonProperty("type")>
    Public Property TxnType As String

    <JsonProperty("merchantRequestId")>
    Public Property MerchantRequestId As String

    <JsonProperty("transactionTimestamp")>
    Public Property TransactionTimestamp As DateTime
End Class
