''' <summary>
''' Holds three text values, Model, Type and SerialNo, each starting as Nothing and read or replaced
''' through a plain property with no validation, so callers reading a value that was never set get
''' Nothing.
''' </summary>
Class HardDrive
    Private model_Renamed As String = Nothing
    Public Property Model() As String
        Get
            Return model_Renamed
        End Get
        Set(ByVal value As String)
            model_Renamed = value
        End Set
    End Property
    Private type_Renamed As String = Nothing
    Public Property Type() As String
        Get
            Return type_Renamed
        End Get
        Set(ByVal value As String)
            type_Renamed = value
        End Set
    End Property
    Private serialNo_Renamed As String = Nothing
    Public Property SerialNo() As String
        Get
            Return serialNo_Renamed
        End Get
        Set(ByVal value As String)
            serialNo_Renamed = value
        End Set
    End Property
End Class
