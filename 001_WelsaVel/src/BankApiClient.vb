' Wraps a bank gateway's JSON HTTP API for registering UPI payment intents, checking their status,
' and starting and tracking collection refunds. One HttpClient, created in the constructor with
' the gateway base address, is shared by every call until Dispose releases it. Each call
' serialises a request DTO to JSON, posts it or issues a GET, and maps the reply into a response
' class. The methods differ on failure: some return a status object, others let or make exceptions
' propagate. Refund replies carry their real payload as a JSON string inside a "decryptedResponse"
' property, which is parsed a second time.
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Text
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Public Class BankApiClient
    Private ReadOnly _httpClient As HttpClient
    Private ReadOnly _baseUri As String

    Public Sub New()
        _httpClient = New HttpClient()
        ' The trailing slash is needed because relative paths such as "register-upi-intent" are
        ' resolved against this URI, so without it the final "Banks" segment would be replaced
        ' instead of extended.
        _baseUri = "https://api.bankgateway.example/v1/Banks/"
        _httpClient.BaseAddress = New Uri(_baseUri)
        _httpClient.DefaultRequestHeaders.Accept.Clear()
        _httpClient.DefaultRequestHeaders.Accept.Add(New MediaTypeWithQualityHeaderValue("application/json"))
    End Sub
    Public Sub Dispose()
        _httpClient.Dispose()
    End Sub

    ''' <summary>
    ''' On success the whole body is deserialised as the envelope; on an HTTP error the raw body is
    ''' returned with IsSignatureVerified False, while network exceptions are not caught and reach
    ''' the caller.
    ''' </summary>
    Public Async Function RegisterUpiIntent(requestDto As RegisterUpiIntentRequestDto) As Task(Of BankApiResponse)
        Dim content As New StringContent(JsonConvert.SerializeObject(requestDto), Encoding.UTF8, "application/json")
        Dim response = Await _httpClient.PostAsync("register-upi-intent", content)
        Dim downloadContent As String
        Dim bankApiResponseData As BankApiResponse

        If response.IsSuccessStatusCode Then
            downloadContent = Await response.Content.ReadAsStringAsync()
            bankApiResponseData = JsonConvert.DeserializeObject(Of BankApiResponse)(downloadContent)
            Return bankApiResponseData
        Else
            bankApiResponseData = New BankApiResponse With {
                         .DecryptedResponse = response.Content.ReadAsStringAsync().Result,
                         .IsSignatureVerified = False
                       }
            Return bankApiResponseData
        End If
    End Function

    ''' <summary>
    ''' Reuses the registration DTO as the request body; errors come back as a status value rather
    ''' than an exception: "FAILED" for an HTTP error status and "NETWORK_ERROR" with the exception
    ''' message for anything thrown.
    ''' </summary>
    Public Async Function CheckUpiIntentStatus(requestDto As RegisterUpiIntentRequestDto) As Task(Of UpiStatusResponse)
        Try
            Dim content = New StringContent(JsonConvert.SerializeObject(requestDto), Encoding.UTF8, "application/json")
            Dim response = Await _httpClient.PostAsync("check-upi-intent-status", content)
            If response.IsSuccessStatusCode Then
                Dim alldata As String = Await response.Content.ReadAsStringAsync()
                Return JsonConvert.DeserializeObject(Of UpiStatusResponse)(alldata)

            Else
                Dim alldata As String = Await response.Content.ReadAsStringAsync()
                Return New UpiStatusResponse With {
                    .decryptedResponse = response.Content.ReadAsStringAsync().Result,
                    .status = "FAILED"
                }
            End If
        Catch ex As Exception
            Dim errorResponse = New UpiStatusResponse With {
                .decryptedResponse = $"An Error occurred: {ex.Message}",
                .status = "NETWORK_ERROR"
            }
            Return errorResponse
        End Try
    End Function

    Public Async Function InitiateCollectionRefund(requestDto As CollectionRefundRequestDto) As Task(Of RefundResponseDto)
        Dim content As New StringContent(JsonConvert.SerializeObject(requestDto), Encoding.UTF8, "application/json")
        Dim response = Await _httpClient.PostAsync("collection-refund", content)
        Dim downloadContent As String
        Dim bankApiResponseData As RefundResponseDto
        If response.IsSuccessStatusCode Then
            downloadContent = Await response.Content.ReadAsStringAsync()
            ' The body is an envelope whose "decryptedResponse" field holds JSON text, so it is
            ' parsed once to reach that field and deserialised again into the DTO.
            bankApiResponseData = JsonConvert.DeserializeObject(Of RefundResponseDto)(JObject.Parse(downloadContent)("decryptedResponse").ToString)
            Return bankApiResponseData
        Else
            ' Only Status is set, with the literal "FAILER", so callers must test that exact
            ' string.
            Return New RefundResponseDto With {
                    .Status = "FAILER"
                    }
        End If
    End Function
    Public Async Function CheckCollectionRefundStatus(requestReferenceNumber As String) As Task(Of RefundResponseDto)
        Try
            Dim requestUri = $"collection-refund-status/{requestReferenceNumber}"
            Dim response = Await _httpClient.GetAsync(requestUri)
            ' Turns a non-success status into an exception, which the handler below wraps, so this
            ' method throws on failure instead of returning a status.
            response.EnsureSuccessStatusCode()

            Dim downloadContent As String = Await response.Content.ReadAsStringAsync()
            Dim refundStatusResponse As RefundResponseDto = JsonConvert.DeserializeObject(Of RefundResponseDto)(JObject.Parse(downloadContent)("decryptedResponse").ToString)

            Return refundStatusResponse
        Catch ex As Exception
            ' The inner exception is kept and the reference number added to the message so the
            ' failing refund can be identified.
            Throw New Exception($"Error checking refund status for {requestReferenceNumber}: {ex.Message}", ex)
        End Try
    End Function

End Class

''' <summary>
''' The same seller, amount and expiry values can be sent twice, under the keys "p1"/"p2"/"p3" and
''' under their plain names; each property is set separately.
''' </summary>
Public Class RegisterUpiIntentRequestDto
    <JsonProperty("orderId")>
    Public Property OrderId As String
    <JsonProperty("actionName")>
    Public Property ActionName As String = "REGISTER_UPI_INTENT"
    <JsonProperty("partnerKey")>
    Public Property PartnerKey As String
    <JsonProperty("p1")>
    Public Property SellerIdentifier As String
    <JsonProperty("p2")>
    Public Property Amount As String
    <JsonProperty("p3")>
    Public Property ExpiryInMinutes As Integer
    <JsonProperty("SellerIdentifier")>
    Public Property ASellerIdentifier As String
    <JsonProperty("Amount")>
    Public Property AAmount As String
    <JsonProperty("ExpiryInMinutes")>
    Public Property AExpiryInMinutes As Integer
    <JsonProperty("OtherData")>
    Public Property OtherData As OtherDataDto = New OtherDataDto()
End Class

Public Class OtherDataDto
    <JsonProperty("LoginId")>
    Public Property LoginId As Long
    ''' <summary>
    ''' Properties without JsonProperty serialise under their own names; the string ones default to
    ''' empty so they are never null.
    ''' </summary>
    Public Property LoginBranch As String = String.Empty
    Public Property UserName As String = String.Empty
    Public Property UserMobile As String = String.Empty
    Public Property InvoiceNo As String = String.Empty
    Public Property InvoiceAmount As Decimal
End Class

Public Class BankApiResponse
    Public Property DecryptedResponse As String
    Public Property IsSignatureVerified As Boolean
End Class

''' <summary>
''' Field names match the payload's lower-camel-case keys, so default deserialisation maps them
''' directly.
''' </summary>
Public Class BankApiDecryptedResponse
    Public Property status As String
    Public Property responseCode As String
    Public Property responseMessage As String
    Public Property amount As Double
    Public Property sellerIdentifier As String
    Public Property expiryDate As String
    Public Property orderId As String
End Class
