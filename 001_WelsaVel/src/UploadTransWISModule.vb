' Sends transaction JSON to a remote web service, reports whether the service accepted it, and
' saves failed payloads to text files. Each of the three public functions passes its JSON argument
' to one operation on the appLoginSer proxy and decodes the reply into ResponceClass. It returns
' True only when Status is True; any exception is shown in a message box and yields False. A
' background-worker completion handler writes the module-level JSON to an error file when the
' module-level response lacks the word Saved. The nested classes carry transaction fields and a
' raw JSON string.
Imports System.ComponentModel
Imports Newtonsoft
Imports WelsaVel.Module1

Module UploadTransWISModule
    ''' <summary>
    ''' Checked by the completion handler for the word Saved; while it stays empty, the handler
    ''' treats the upload as failed.
    ''' </summary>
    Dim MyWISResponce As String = String.Empty
    ''' <summary>
    ''' Written to the error file by the completion handler. The functions below take a parameter of
    ''' the same name, which hides this field inside them, so they neither read nor change it.
    ''' </summary>
    Dim MyWISJson As String = String.Empty

    ''' <summary>
    ''' Uploads one transaction payload. The result stays False unless the reply decodes and its
    ''' Status is True; a failed service call or a reply that is not valid JSON ends in the Catch.
    ''' </summary>
    Public Function MyWISUploadTrans(ByVal MyWISJson As String) As Boolean
        ' Default result, kept whenever the reply does not report success or an exception occurs.
        MyWISUploadTrans = False

        Try
            Dim MyserVice As New appLoginSer.appLoginSer1
            ' A new proxy is built on every call, so no client state carries over between uploads.
            Dim Msg As String = MyserVice.UploadMyTrans_WelsaVel(MyWISJson)

            Dim json_serializer As New System.Web.Script.Serialization.JavaScriptSerializer()

            ' The reply text must fit the shape of ResponceClass; members missing from the reply
            ' keep their defaults, and a Nothing reply makes Deserialize throw into the Catch.
            Dim ResponceJson As ResponceClass = json_serializer.Deserialize(Of ResponceClass)(Msg)

            If ResponceJson.Status = True Then
                MyWISUploadTrans = True
            End If

        Catch ex As Exception
            ' Shows the error to the user and falls through with the False result; nothing is
            ' logged here.
            MsgBox(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Same request-and-check pattern as MyWISUploadTrans, but for the service's get operation.
    ''' Only the success flag is returned; the reply body is discarded.
    ''' </summary>
    Public Function MyWISGetTrans(ByVal MyWISJson As String) As Boolean
        MyWISGetTrans = False

        Try
            Dim MyserVice As New appLoginSer.appLoginSer1
            Dim Msg As String = MyserVice.GetMyTrans_WelsaVel(MyWISJson)

            Dim json_serializer As New System.Web.Script.Serialization.JavaScriptSerializer()

            Dim ResponceJson As ResponceClass = json_serializer.Deserialize(Of ResponceClass)(Msg)

            If ResponceJson.Status = True Then
                MyWISGetTrans = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Same pattern again for the delete operation, where True means the service reported Status
    ''' True.
    ''' </summary>
    Public Function MyWISDeleteTrans(ByVal MyWISJson As String) As Boolean
        MyWISDeleteTrans = False

        Try
            Dim MyserVice As New appLoginSer.appLoginSer1
            Dim Msg As String = MyserVice.DeleteMyTrans_WelsaVel(MyWISJson)

            Dim json_serializer As New System.Web.Script.Serialization.JavaScriptSerializer()

            Dim ResponceJson As ResponceClass = json_serializer.Deserialize(Of ResponceClass)(Msg)

            If ResponceJson.Status = True Then
                MyWISDeleteTrans = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Its signature fits the BackgroundWorker RunWorkerCompleted event, but it ignores e. A worker
    ''' error or cancellation is therefore judged only by MyWISResponce.
    ''' </summary>
    Public Sub BgwWISUploadTrans_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        'This happens when BackgroundWorker has completed
        If InStr(MyWISResponce, "Saved") = 0 Then
            Dim randomIntegerNumberGenerator As System.Random = New System.Random()
            ' The name is WISUploadError_ plus today's date in yyyMMdd form (the full year for
            ' four-digit years), then a non-negative random integer and .txt; a random value of
            ' 123456 gives a name ending in 123456.txt. The ERRORS folder must already exist, or
            ' CreateText throws.
            Dim filePath As String = My.Application.Info.DirectoryPath & "\ERRORS\WISUploadError_" & Format(Today.Date, "yyyMMdd") & randomIntegerNumberGenerator.Next() & ".txt"
            ' On a clash with an existing file name, the payload is not written at all.
            If Not System.IO.File.Exists(filePath) Then

                Dim fileWrite As System.IO.StreamWriter = System.IO.File.CreateText(filePath)
                ' Writes the module-level MyWISJson, not the argument passed to the upload
                ' functions.
                fileWrite.WriteLine(MyWISJson)
                fileWrite.Flush()
                fileWrite.Close()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Plain data holder for one transaction line. Each property reads and writes its backing field
    ''' with no checks, so any value is accepted, including Nothing for strings.
    ''' </summary>
    Class TransactionUploadMyTranClass
        Private _ShopCode As String
        Private _Invoice_No As String
        Private _Invoice_Date As String
        Private _Invoice_Amount As Double
        Private _Item_Id As Double
        Private _Packing_Code As String
        Private _Brand_Code As String
        Private _Qty_in_Btl As Double
        Private _Group_Code As String
        Private _Group_Name As String
        Private _Brand_Name As String
        Private _Packing_Desc As String
        Private _No_Per_Case As String
        Private _mrp As Double
        Private _batch As String
        Private _party_code As String
        Private _myItemCode As Double
        Private _status As String
        Private _VOUCHER As Double
        Private _UNID As String
        Private _INVTYPE As String
        Private _rate As Double
        Private _itemdis As Double
        Private _billdis As Double
        Private _gst As Double
        Private _licno As String
        Private _branch As String
        Private _fromName As String
        Private _fromCity As String
        Private _fromShortName As String
        Private _fromYear As String
        Private _fromShopCode As String
        Private _toName As String

        ''' <summary>
        ''' Starts every string as empty and every number at 0, so an unset property carries an
        ''' empty string or zero rather than Nothing.
        ''' </summary>
        Public Sub New()
            _ShopCode = String.Empty
            _Invoice_No = String.Empty
            _Invoice_Date = String.Empty
            _Invoice_Amount = 0
            _Item_Id = 0
            _Packing_Code = String.Empty
            _Brand_Code = String.Empty
            _Qty_in_Btl = 0
            _Group_Code = String.Empty
            _Group_Name = String.Empty
            _Brand_Name = String.Empty
            _Packing_Desc = String.Empty
            _No_Per_Case = String.Empty
            _mrp = 0
            _batch = String.Empty
            _party_code = String.Empty
            _myItemCode = 0
            _status = String.Empty
            _VOUCHER = 0
            _UNID = String.Empty
            _INVTYPE = String.Empty
            _rate = 0
            _itemdis = 0
            _billdis = 0
            _gst = 0
            _licno = String.Empty
            _branch = String.Empty
            _fromName = String.Empty
            _fromCity = String.Empty
            _fromShortName = String.Empty
            _fromYear = String.Empty
            _fromShopCode = String.Empty
            _toName = String.Empty


        End Sub

        Public Property Invoice_No As String
            Get
                Return _Invoice_No
            End Get
            Set(ByVal Value As String)
                _Invoice_No = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text, so the date format is whatever the caller supplies.
        ''' </summary>
        Public Property Invoice_Date As String
            Get
                Return _Invoice_Date
            End Get
            Set(ByVal Value As String)
                _Invoice_Date = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored as a Double although it holds an identifier, so whole numbers above 2^53 cannot
        ''' be held exactly; the same applies to MyItemCode and VOUCHER.
        ''' </summary>
        Public Property Item_Id As Double
            Get
                Return _Item_Id
            End Get
            Set(ByVal Value As Double)
                _Item_Id = Value
            End Set
        End Property

        Public Property Packing_Code As String
            Get
                Return (_Packing_Code)
            End Get
            Set(value As String)
                _Packing_Code = value
            End Set
        End Property
        Public Property Brand_Code As String
            Get
                Return (_Brand_Code)
            End Get
            Set(value As String)
                _Brand_Code = value
            End Set
        End Property
        Public Property Qty_in_Btl As Double
            Get
                Return (_Qty_in_Btl)
            End Get
            Set(value As Double)
                _Qty_in_Btl = value
            End Set
        End Property

        Public Property Group_Code As String
            Get
                Return (_Group_Code)
            End Get
            Set(value As String)
                _Group_Code = value
            End Set
        End Property

        Public Property Group_Name As String
            Get
                Return (_Group_Name)
            End Get
            Set(value As String)
                _Group_Name = value
            End Set
        End Property

        Public Property Brand_Name As String
            Get
                Return (_Brand_Name)
            End Get
            Set(value As String)
                _Brand_Name = value
            End Set
        End Property


        Public Property Packing_Desc As String
            Get
                Return (_Packing_Desc)
            End Get
            Set(value As String)
                _Packing_Desc = value
            End Set
        End Property

        ''' <summary>
        ''' Text rather than a number, so the value passes through unchanged and is never checked as
        ''' a count.
        ''' </summary>
        Public Property No_Per_Case As String
            Get
                Return (_No_Per_Case)
            End Get
            Set(value As String)
                _No_Per_Case = value
            End Set
        End Property

        Public Property Mrp As Double
            Get
                Return (_mrp)
            End Get
            Set(value As Double)
                _mrp = value
            End Set
        End Property


        Public Property Batch As String
            Get
                Return (_batch)
            End Get
            Set(value As String)
                _batch = value
            End Set
        End Property


        Public Property Party_code As String
            Get
                Return (_party_code)
            End Get
            Set(value As String)
                _party_code = value
            End Set
        End Property

        Public Property MyItemCode As Double
            Get
                Return (_myItemCode)
            End Get
            Set(value As Double)
                _myItemCode = value
            End Set
        End Property

        Public Property Status As String
            Get
                Return (_status)
            End Get
            Set(value As String)
                _status = value
            End Set
        End Property

        Public Property VOUCHER As Double
            Get
                Return (_VOUCHER)
            End Get
            Set(value As Double)
                _VOUCHER = value
            End Set
        End Property

        Public Property UNID As String
            Get
                Return (_UNID)
            End Get
            Set(value As String)
                _UNID = value
            End Set
        End Property

        Public Property INVTYPE As String
            Get
                Return (_INVTYPE)
            End Get
            Set(value As String)
                _INVTYPE = value
            End Set
        End Property

        Public Property ShopCode As String
            Get
                Return (_ShopCode)
            End Get
            Set(value As String)
                _ShopCode = value
            End Set
        End Property


        Public Property Rate As Double
            Get
                Return (_rate)
            End Get
            Set(value As Double)
                _rate = value
            End Set
        End Property

        Public Property Itemdis As Double
            Get
                Return (_itemdis)
            End Get
            Set(value As Double)
                _itemdis = value
            End Set
        End Property

        Public Property Billdis As Double
            Get
                Return (_billdis)
            End Get
            Set(value As Double)
                _billdis = value
            End Set
        End Property

        Public Property Licno As String
            Get
                Return (_licno)
            End Get
            Set(value As String)
                _licno = value
            End Set
        End Property

        Public Property Branch As String
            Get
                Return (_branch)
            End Get
            Set(value As String)
                _branch = value
            End Set
        End Property

        Public Property Gst As Double
            Get
                Return (_gst)
            End Get
            Set(value As Double)
                _gst = value
            End Set
        End Property
        Public Property FromName As String
            Get
                Return (_fromName)
            End Get
            Set(value As String)
                _fromName = value
            End Set
        End Property

        Public Property FromShortName As String
            Get
                Return (_fromShortName)
            End Get
            Set(value As String)
                _fromShortName = value
            End Set
        End Property

        Public Property FromYear As String
            Get
                Return (_fromYear)
            End Get
            Set(value As String)
                _fromYear = value
            End Set
        End Property

        Public Property ToName As String
            Get
                Return (_toName)
            End Get
            Set(value As String)
                _toName = value
            End Set
        End Property
        Public Property FromShopCode As String
            Get
                Return (_fromShopCode)
            End Get
            Set(value As String)
                _fromShopCode = value
            End Set
        End Property

        Public Property Invoice_Amount As Double
            Get
                Return _Invoice_Amount
            End Get
            Set(ByVal Value As Double)
                _Invoice_Amount = Value
            End Set
        End Property

        Public Property FromCity As String
            Get
                Return (_fromCity)
            End Get
            Set(value As String)
                _fromCity = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Holds one JSON string in a public field, with no constructor or properties.
    ''' </summary>
    Class TransJson
        Public _MyJson As String
    End Class
End Module
