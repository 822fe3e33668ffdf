' Lets a user add vehicle trip records to the VehicleDetails table. Add shows an entry row dated
' today and Enter steps through its fields. Edits to the km or fuel boxes recompute the total and
' average. Save reads every box, inserts one row through OleDb, hides the row and has
' VehicleManagementForm reload its list.
Imports System.Data.OleDb
Public Class VehicleDetailsListUC
    Public Sub New(MyDT As DataTable)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Private Sub VehicleDetailsListUC_Load(sender As Object, e As EventArgs) Handles Me.Load


    End Sub

    Private Sub PbAdd_Click(sender As Object, e As EventArgs) Handles PbAdd.Click
        ' Mono moves no hidden anchored control when the list is sized: the row is put between its buttons first, as designed.
        PanelEntry.SetBounds(PanelEntry.Left, PbAdd.Top + 1, PbAdd.Left - PanelEntry.Left, PanelEntry.Height)
        PanelEntry.Visible = True
        ' Save turns this text back into a date with CDate, so a different format here must still
        ' be readable there.
        TxtDate.Text = Format(Today, "dd-MM-yyyy")
        TxtVehicleNumber.Focus()
    End Sub

    Private Sub Txt_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtDate.KeyDown, TxtVehicleNumber.KeyDown, TxtStartKm.KeyDown, TxtClosingKM.KeyDown, TxtTotalKm.KeyDown, TxtPumpName.KeyDown, TxtFuelAmount.KeyDown, TxtFuelQty.KeyDown, TxtAverage.KeyDown, TxtDriverName.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key stops Enter from reaching the text box itself.
            e.SuppressKeyPress = True
            ' Moves forward over tab stops only and wraps, so Enter on the last field returns to
            ' the first.
            PanelEntry.SelectNextControl(sender, True, True, False, True)
        End If
    End Sub

    ''' <summary>Total km is closing less start; the average is total km per litre (0 without fuel), as VehicleManagementForm.Summarise.</summary>
    Private Sub Km_TextChanged(sender As Object, e As EventArgs) Handles TxtStartKm.TextChanged, TxtClosingKM.TextChanged, TxtFuelQty.TextChanged
        ' Val reads empty or non-numeric text as 0. For example, start 1200, closing 1350 and 10
        ' litres give 150 km and 15.00.
        Dim total As Double = Val(TxtClosingKM.Text) - Val(TxtStartKm.Text)
        TxtTotalKm.Text = total
        TxtAverage.Text = Format(If(Val(TxtFuelQty.Text) > 0, total / Val(TxtFuelQty.Text), 0), "0.00")
    End Sub

    Private Sub PbSave_Click(sender As Object, e As EventArgs) Handles PbSave.Click
        ' Total and average are read back from their boxes, so the stored values are the ones
        ' shown.
        Dim v As New VehicleDetailsClass With {.Edate = TxtDate.Text, .VehicleNumber = Trim(TxtVehicleNumber.Text),
            .StartKm = Val(TxtStartKm.Text), .ClosingKm = Val(TxtClosingKM.Text), .TotalKm = Val(TxtTotalKm.Text),
            .PumpName = Trim(TxtPumpName.Text), .FuelAmount = Val(TxtFuelAmount.Text), .FuelLitreQty = Val(TxtFuelQty.Text),
            .AverageKm = Val(TxtAverage.Text), .DriverName = Trim(TxtDriverName.Text)}
        Dim con As New OleDbConnection(connectionString)
        con.Open()
        ' OleDb binds ? placeholders by position, so parameters must be added in column order;
        ' their names play no part in binding.
        Dim cmd As New OleDbCommand("insert into VehicleDetails(edate,vehicleNumber,startKm,closingKm,TotalKm,pumpName,fuelAmount,fuelQty,averageKm,driverName) values(?,?,?,?,?,?,?,?,?,?)", con)
        cmd.Parameters.AddWithValue("@edate", CDate(v.Edate))
        cmd.Parameters.AddWithValue("@vehicleNumber", v.VehicleNumber)
        cmd.Parameters.AddWithValue("@startKm", v.StartKm)
        cmd.Parameters.AddWithValue("@closingKm", v.ClosingKm)
        cmd.Parameters.AddWithValue("@TotalKm", v.TotalKm)
        cmd.Parameters.AddWithValue("@pumpName", v.PumpName)
        cmd.Parameters.AddWithValue("@fuelAmount", v.FuelAmount)
        cmd.Parameters.AddWithValue("@fuelQty", v.FuelLitreQty)
        cmd.Parameters.AddWithValue("@averageKm", v.AverageKm)
        cmd.Parameters.AddWithValue("@driverName", v.DriverName)
        cmd.ExecuteNonQuery()
        con.Close()
        PanelEntry.Visible = False
        ' Reloads the owning form's list so the new row appears.
        VehicleManagementForm.Load_Details()
    End Sub

End Class
