' Builds a JSON description of the POS machine mapped to a ledger. The first
' ledgermodule.dtPosMappings row for the ledger sets the payment mode from postype, then the first
' ledgermodule.dtPosMachines row with the same serial number fills the machine details.
Imports WelsaVel.PosPayModels
Imports System.Net.Http
Imports System.Web.Script.Serialization

Module PosPayVM


    Public Function CreatePosPayTransaction() As Boolean
        Return True
    End Function
    Public Function GetPosMachin(ByVal LedId As String) As String
        Dim __obj As New PosMachine
        Dim serializer As JavaScriptSerializer = New JavaScriptSerializer()
        ' Single quotes are doubled so the id stays a literal in the Select filter, and a Nothing
        ' id is searched as an empty string.
        For Each dr As DataRow In ledgermodule.dtPosMappings.Select("ledid='" & If(LedId, String.Empty).Replace("'", "''") & "'")

            If dr("postype") = "CARD" Then
                __obj.CardUpi = "1"

            ElseIf dr("postype") = "UPI QR" Then
                __obj.CardUpi = "11"
            End If
            For Each dr1 As DataRow In ledgermodule.dtPosMachines.Select("serialno='" & dr("serialno") & "' ")
                __obj.Serialno = dr1("serialno")
                __obj.Storeid = dr1("storeid")
                __obj.Clientid = dr1("clientid")
                __obj.MerchantPOS = dr1("merchantPOS")
                __obj.Token = dr1("token")
                __obj.Merchantid = dr1("merchantid")
                __obj.Imei = dr1("imei")
                ' Concatenating with String.Empty turns a DBNull column into an empty string.
                __obj.BankBy = dr1("BankBy") & String.Empty
                __obj.PosBy = dr1("PosBy") & String.Empty
                Exit For
            Next

            ' Only the first mapping row is used, and with no match the empty PosMachine is
            ' serialized.
            Exit For
        Next
        Return serializer.Serialize(__obj)

    End Function
End Module
