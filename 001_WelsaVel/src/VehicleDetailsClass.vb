''' <summary>
''' Holds one vehicle record as plain settable properties: date, odometer readings, pump, driver,
''' fuel amount and litres, and voucher. Each defaults to zero or an empty string, and TotalKm and
''' AverageKm are stored values, not computed from the readings here.
''' </summary>
Public Class VehicleDetailsClass

    Public Property Serial As Double = 0
    Public Property Edate As String = String.Empty

    Public Property VehicleNumber As String = String.Empty

    Public Property VehicleId As Double = 0

    Public Property StartKm As Double = 0
    Public Property ClosingKm As Double = 0
    Public Property TotalKm As Double = 0

    Public Property PumpName As String = String.Empty

    Public Property PumpLedgerId As String = String.Empty


    Public Property AverageKm As Double = 0
    Public Property DriverName As String = String.Empty
    Public Property DriverId As String = String.Empty

    Public Property FuelAmount As Double = 0
    Public Property FuelLitreQty As Double = 0

    Public Property Voucher As Double = 0

    Public Property Unid As String = String.Empty

End Class
