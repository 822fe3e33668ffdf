Imports System.Data.OleDb
''' <summary>
''' Vehicle trips and fuel (table VehicleDetails): one summary card per vehicle number on top,
''' the rows in VehicleDetailsListUC below. Escape goes back to the main menu.
''' </summary>
Public Class VehicleManagementForm
    Dim vehicleDt As DataTable

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub VehicleManagementForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        ' The table is an add-on: it is made here on first use and left as it is afterwards.
        CreateTable_VehicleDetails()
        Load_Details()
    End Sub

    Public Sub Load_Details()
        Dim con As New OleDbConnection(connectionString)
        con.Open()
        Dim da As New OleDbDataAdapter("select * from VehicleDetails order by edate,id", con)
        vehicleDt = New DataTable
        da.Fill(vehicleDt)
        con.Close()

        flowSummary.Controls.Clear()
        For Each v As VehicleDetailsModelClass.VehicleNumberDetails In Summarise(vehicleDt)
            Dim card As New VehicleDetailsNumberSummaryUC
            card.LblVehicleNumber.Text = v.Number
            card.Lblcount.Text = v.Count
            card.LblFuelAmount.Text = Format(v.Fuelamount, "0.00")
            card.LblFuelQty.Text = Format(v.Fuelqty, "0.00")
            card.LblTotalKm.Text = Format(v.TotalKm, "0")
            card.LblAverage.Text = Format(v.FuelAverage, "0.00")
            flowSummary.Controls.Add(card)
        Next

        Dim list As New VehicleDetailsListUC(vehicleDt)
        list.Dock = DockStyle.Fill
        list.DGV.DataSource = vehicleDt
        panelList.Controls.Clear()
        panelList.Controls.Add(list)
    End Sub

    ''' <summary>
    ''' Per vehicle number, in the order the numbers first appear: trips, fuel amount and litres,
    ''' kilometres, and the average (kilometres per litre; 0 when no fuel is recorded).
    ''' </summary>
    Public Shared Function Summarise(dt As DataTable) As List(Of VehicleDetailsModelClass.VehicleNumberDetails)
        Dim result As New List(Of VehicleDetailsModelClass.VehicleNumberDetails)
        For Each r As DataRow In dt.Rows
            Dim number As String = Trim(r("vehicleNumber") & "")
            Dim v = result.Find(Function(x) String.Compare(x.Number, number, True) = 0)
            If v Is Nothing Then
                v = New VehicleDetailsModelClass.VehicleNumberDetails With {.Number = number}
                result.Add(v)
            End If
            v.Count += 1
            v.Fuelamount += Val(r("fuelAmount") & "")
            v.Fuelqty += Val(r("fuelQty") & "")
            v.TotalKm += Val(r("TotalKm") & "")
        Next
        For Each v In result
            v.FuelAverage = If(v.Fuelqty > 0, v.TotalKm / v.Fuelqty, 0)
        Next
        Return result
    End Function

    Private Sub VehicleManagementForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            Me.Close()
            mainform.Enabled = True
            mainform.Activate()
        End If
    End Sub

End Class
