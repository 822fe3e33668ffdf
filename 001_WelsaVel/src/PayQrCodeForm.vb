''' <summary>
''' Pays the AMC online (mainform's Pay AMC menu): asks the program's web service for a UPI payment
''' intent for MyUniqueId, shows it as a QR code (QrCodeUC) and asks the service whether it was paid.
''' Nothing is marked paid or renewed here: the renewal comes from the licence server.
''' </summary>
Public Class PayQrCodeForm
    Public Enum PayforTypes
        Renew
    End Enum

    ''' <summary>Name of the form that opened this one.</summary>
    Public meCallTo As String = String.Empty
    Public MeFocusTo As Form
    ''' <summary>Id of this payment request, new for each click.</summary>
    Public MyUniqueId As String = String.Empty
    Public MyTask As PayforTypes = PayforTypes.Renew

    Private Function PaymentJson() As String
        Dim payment = New With {.eKyc = New With {.loginid = CuInfo.licNo, .branch = compid, .compname = compname, .licensename = CuInfo.Name,
            .computername = My.Computer.Name, .username = currentuserNAME, .unid = MyUniqueId, .task = MyTask.ToString}}
        Dim cj As New System.Web.Script.Serialization.JavaScriptSerializer
        Return cj.Serialize(payment)
    End Function

    Private Sub PayQrCodeForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        LblStatus.Text = "Please wait..."
        btnCheck.Enabled = False
        Dim intent As String = String.Empty
        Try
            Dim webService As New WelsaVel.appLoginSer.appLoginSer1
            webService.Timeout = 60000
            intent = webService.Mygogoupi_initiated(PaymentJson()) & String.Empty
        Catch ex As Exception
            LblStatus.Text = "Payment service not reachable" & vbCrLf & ex.Message
            Exit Sub
        End Try
        If intent.Trim.Length = 0 Then
            LblStatus.Text = "Payment QR not available, please contact software provider"
            Exit Sub
        End If
        QrCodeUC1.Intent = intent.Trim
        QrCodeUC1.ShowQr()
        LblStatus.Text = "Scan the QR code to pay"
        btnCheck.Enabled = True
        TimerStatus.Start()
    End Sub

    ''' <summary>
    ''' Asks the service for the payment's state. Only a "YES" answer counts as paid; the form then
    ''' says so and stops asking.
    ''' </summary>
    Public Function CheckPaid() As Boolean
        Dim reply As String
        Try
            Dim webService As New WelsaVel.appLoginSer.appLoginSer1
            webService.Timeout = 60000
            reply = webService.Lskjwavespaysts(PaymentJson()) & String.Empty
        Catch ex As Exception
            LblStatus.Text = "Payment service not reachable" & vbCrLf & ex.Message
            Return False
        End Try
        If reply.Trim.ToUpper = "YES" Then
            TimerStatus.Stop()
            btnCheck.Enabled = False
            LblStatus.Text = "Payment received. The renewal is applied by the licence server."
            Return True
        End If
        LblStatus.Text = "Payment not received yet"
        Return False
    End Function

    Private Sub TimerStatus_Tick(sender As Object, e As EventArgs) Handles TimerStatus.Tick
        CheckPaid()
    End Sub

    Private Sub btnCheck_Click(sender As Object, e As EventArgs) Handles btnCheck.Click
        CheckPaid()
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    Private Sub PayQrCodeForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub PayQrCodeForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        TimerStatus.Stop()
        If MeFocusTo IsNot Nothing Then
            MeFocusTo.Enabled = True
            MeFocusTo.Activate()
            MeFocusTo.Focus()
        End If
    End Sub
End Class
