''' <summary>
''' Groups one nested holder, VehicleNumberDetails, which keeps one text key plus five Double
''' values. Nothing in it computes, so FuelAverage and TotalKm hold whatever the caller stores
''' rather than being derived from the other fields.
''' </summary>
Public Class VehicleDetailsModelClass

    Public Class VehicleNumberDetails

        Private _number As String = String.Empty
        ''' <summary>
        ''' Count is a Double rather than an integer, and every numeric field starts at 0.
        ''' </summary>
        Private _count As Double = 0
        Private _fuelamount As Double = 0
        Private _fuelqty As Double = 0
        ''' <summary>
        ''' Not calculated from Fuelamount, Fuelqty or TotalKm; any caller dividing by Fuelqty or
        ''' Count must handle their zero default.
        ''' </summary>
        Private _fuelAverage As Double = 0
        Private _totalKm As Double = 0

        Public Property Number() As String
            Get
                Return _number
            End Get
            Set(ByVal Value As String)
                _number = Value
            End Set
        End Property
        Public Property Count() As Double
            Get
                Return _count
            End Get
            Set(ByVal Value As Double)
                _count = Value
            End Set
        End Property
        Public Property Fuelamount() As Double
            Get
                Return _fuelamount
            End Get
            Set(ByVal Value As Double)
                _fuelamount = Value
            End Set
        End Property
        Public Property Fuelqty() As Double
            Get
                Return _fuelqty
            End Get
            Set(ByVal Value As Double)
                _fuelqty = Value
            End Set
        End Property
        Public Property FuelAverage() As Double
            Get
                Return _fuelAverage
            End Get
            Set(ByVal Value As Double)
                _fuelAverage = Value
            End Set
        End Property

        Public Property TotalKm() As Double
            Get
                Return _totalKm
            End Get
            Set(ByVal Value As Double)
                _totalKm = Value
            End Set
        End Property

    End Class

End Class
