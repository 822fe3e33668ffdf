' Looks up a customer by card number through a remote service and returns the result as a JSON
' string. GetBatchatNetworkInfo wraps the login id and card number in a custinfo object and
' serializes it. It sends that JSON to the service and copies the first returned row into a
' BatchatNetwork object. That object is then serialized back to JSON. If no row comes back, the
' defaults of the object's fields are returned.
Imports System.Data.OleDb
Imports System.Web.Script.Serialization
Module CustomersModule

    Public Function GetBatchatNetworkInfo(ByVal info As String) As String
        Dim infoServer As String = String.Empty
        Dim BCustomer As New BatchatNetworkModel.BatchatNetwork
        ' This serializes as {"custinfo":{"loginid":…,"cardno":…}}, with the property names
        ' exactly as written here.
        Dim c = New With {.custinfo = New With {.loginid = CuInfo.licNo, .cardno = info}}

        'to serialize your data
        Dim js As New JavaScriptSerializer()
        Dim json As String = js.Serialize(c)
        Dim srv As appLoginSer.appLoginSer1 = New appLoginSer.appLoginSer1
        Try
            'assign restult to dataset
            Dim d As DataSet = srv.Get_WeldaLioCustomerInfo(json)
            ' When the first table has no rows, BCustomer keeps its initial values and is still
            ' serialized and returned.
            If d.Tables(0).Rows.Count > 0 Then
                Dim rti As DataRow = d.Tables(0).Rows(0)
                'fill every column one by one
                BCustomer.Cname = rti("cname") & ""
                BCustomer.Cadd = rti("cadd") & ""
                BCustomer.Cmobile = rti("cmobile") & ""
                BCustomer.Cemail = rti("cemail") & ""
                ' These two columns are converted to Double on assignment; a null gives 0.
                BCustomer.Cdis = IIf(IsDBNull(rti("cdis")), 0, rti("cdis"))
                BCustomer.DisScotch = IIf(IsDBNull(rti("disScotch")), 0, rti("disScotch"))
                ' The image column is appended to a fixed URL prefix, so a null image still yields
                ' the bare prefix.
                BCustomer.Cimage = "https://api.images.example/v1/PICS/PRODUCTIMAGES/" & rti("cimage")
            End If
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its stack trace intact, so
            ' callers see the service or data error directly.
            Throw
        End Try
        'to JSON your customer server, which mean convert my customer class to one line string
        infoServer = js.Serialize(BCustomer)

        Return infoServer
    End Function
End Module
Public Class BatchatNetworkModel
    ''' <summary>
    ''' Every field has a non-null default, so serializing an unfilled instance gives empty strings
    ''' and zeros instead of nulls.
    ''' </summary>
    Public Class BatchatNetwork
        Private _cname As String = String.Empty
        Private _cadd As String = String.Empty
        Private _cmobile As String = String.Empty
        Private _cemail As String = String.Empty
        Private _cimage As String = String.Empty
        Private _cdis As Double = 0
        Private _disScotch As Double = 0
        ''' <summary>
        ''' GetBatchatNetworkInfo never assigns Cardno or Cardstatus, so in its output these stay
        ''' empty strings.
        ''' </summary>
        Private _cardno As String = String.Empty
        Private _cardstatus As String = String.Empty
        Public Property Cname As String
            Get
                Return _cname
            End Get
            Set(value As String)
                _cname = value
            End Set
        End Property
        Public Property Cadd As String
            Get
                Return _cadd
            End Get
            Set(value As String)
                _cadd = value
            End Set
        End Property

        Public Property Cmobile As String
            Get
                Return _cmobile
            End Get
            Set(value As String)
                _cmobile = value
            End Set
        End Property

        Public Property Cemail As String
            Get
                Return _cemail
            End Get
            Set(value As String)
                _cemail = value
            End Set
        End Property
        Public Property Cimage As String
            Get
                Return _cimage
            End Get
            Set(value As String)
                _cimage = value
            End Set
        End Property

        Public Property Cdis As Double
            Get
                Return _cdis
            End Get
            Set(value As Double)
                _cdis = value
            End Set
        End Property
        Public Property DisScotch As Double
            Get
                Return _disScotch
            End Get
            Set(value As Double)
                _disScotch = value
            End Set
        End Property
        Public Property Cardno As String
            Get
                Return _cardno
            End Get
            Set(value As String)
                _cardno = value
            End Set
        End Property
        Public Property Cardstatus As String
            Get
                Return _cardstatus
            End Get
            Set(value As String)
                _cardstatus = value
            End Set
        End Property
    End Class
End Class
