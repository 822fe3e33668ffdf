' Lets the user pick a serial port and bit rate, test-opens the chosen port, and saves the choice
' for the rest of the program. Load centers the form against the calling form, fills the port list
' and restores the shared values MyAppComPort, MyAppComPortBitRate and GetQtyComPort. Each change
' of port text closes and reopens serialPort1 and shows the result in LblStatus. Apply either
' writes COMPORTS.TXT and updates the shared values, or deletes the file when switched off, then
' runs the Cancel handler. The caller must set MeCallFrom before showing the form, since Load and
' Cancel both use it.
Imports System.IO.Ports
Imports System.IO
Public Class SettingForm
    Dim WithEvents serialPort1 As New SerialPort()
    Public MeCallFrom As Form
    Private Sub SettingForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only the caller's size is used, not its position: a caller 800 wide and a form 400 wide
        ' give Left = 200.
        Me.Left = ((MeCallFrom.Width - Me.Width) / 2)
        Me.Top = ((MeCallFrom.Height - Me.Height) / 2)

        ' Fetch available COM ports
        Dim ports As String() = SerialPort.GetPortNames()

        ' Add ports to ComboBox
        For Each port As String In ports
            CmbComPort.Items.Add(port)
        Next

        ' Optional: Select the first port by default
        Try
            If CmbComPort.Items.Count > 0 Then
                ' Setting the index raises TextChanged, so the first port is test-opened here.
                CmbComPort.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try
        ' Expects the bit-rate list to hold at least one designed item, because this line sits
        ' outside any Try.
        Me.CmbBitRate.SelectedIndex = 0
        Try
            ' Assigning the saved port also fires TextChanged and reopens on that port, while a
            ' failure here keeps the defaults.
            Me.CmbComPort.Text = MyAppComPort
            Me.CmbBitRate.Text = MyAppComPortBitRate
            Me.TbComOnOff.Checked = GetQtyComPort
        Catch ex As Exception
        End Try
    End Sub

    Private Sub serialPort1_DataReceived(sender As Object, e As SerialDataReceivedEventArgs) Handles serialPort1.DataReceived
        ' Read the data from the serial port in the event thread
        Try
            Dim data As String = serialPort1.ReadExisting()
            ' Update the UI on the main thread
            Me.Invoke(Sub()

                      End Sub)
        Catch ex As Exception
            ' DataReceived runs on a worker thread, so the label is set through Invoke.
            Me.Invoke(Sub() LblStatus.Text = "Error receiving data: " & ex.Message)
        End Try
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        ' The port opened to test the selection is released, so the billing screen can open it.
        serialPort1.Close()
        Me.Close()
        ' Also reached from Apply through PerformClick, so both Apply paths close the test port
        ' and hand control back to the caller.
        MeCallFrom.Enabled = True
        MeCallFrom.Focus()
    End Sub

    Private Sub BtnApply_Click(sender As Object, e As EventArgs) Handles BtnApply.Click
        ' Saving needs the switch on and a port entered, while switching off deletes the file and
        ' a blank port shows a message.
        If Me.TbComOnOff.Checked = True AndAlso Me.CmbComPort.Text.Trim.Length > 0 Then
            Dim filePath As String = My.Application.Info.DirectoryPath & "\COMPORTS.TXT"
            If File.Exists(filePath) Then
                File.Delete(filePath)
            End If
            ' The file holds the port on its first line and the bit rate on its second.
            Dim myfsport As StreamWriter = File.CreateText(filePath)
            myfsport.WriteLine(Me.CmbComPort.Text)
            myfsport.WriteLine(Me.CmbBitRate.Text)
            myfsport.Flush()
            myfsport.Close()
            MyAppComPort = Me.CmbComPort.Text
            MyAppComPortBitRate = Me.CmbBitRate.Text
            GetQtyComPort = True
            BtnCancel.PerformClick()
        ElseIf Me.TbComOnOff.Checked = False Then
            Dim filePath As String = My.Application.Info.DirectoryPath & "\COMPORTS.TXT"
            If File.Exists(filePath) Then
                File.Delete(filePath)
            End If
            GetQtyComPort = False
            BtnCancel.PerformClick()
        Else
            If Me.CmbComPort.Text.Trim.Length = 0 Then
                MsgBox("Please select COM port")
            End If
        End If
    End Sub

    Private Sub CmbComPort_TextChanged(sender As Object, e As EventArgs) Handles CmbComPort.TextChanged
        Try
            ' Close the port opened for a previous selection
            If serialPort1.IsOpen Then
                serialPort1.Close()
            End If

            ' Configure the serial port
            serialPort1.PortName = CmbComPort.Text
            ' The test open always uses 9600 baud with 8 data bits, no parity and one stop bit,
            ' whatever CmbBitRate shows.
            serialPort1.BaudRate = 9600
            serialPort1.Parity = Parity.None
            serialPort1.DataBits = 8
            serialPort1.StopBits = StopBits.One
            serialPort1.Handshake = Handshake.None

            ' Set the read/write timeouts
            serialPort1.ReadTimeout = 1000 ' Timeout in milliseconds
            serialPort1.WriteTimeout = 1000

            ' Open the serial port
            Try
                serialPort1.Open()

                ' Verify if the port is open
                If serialPort1.IsOpen Then
                    LblStatus.Text = "Connected to " & serialPort1.PortName
                Else
                    LblStatus.Text = "Port could not be opened."
                End If

            Catch ex As Exception
                LblStatus.Text = "Error opening port: " & ex.Message
            End Try
        Catch ex As Exception
            ' Reached when the port settings are rejected, for example an empty port name.
            LblStatus.Text = "Port not found" & ex.Message
        End Try

    End Sub

End Class
