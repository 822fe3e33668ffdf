Imports CyvaVio.Models
Imports CyvaVio.Services

''' <summary>
''' The QR scan box of a new voucher (Ctrl+Q in the voucher grid): the customer's QR is read into
''' TxtSearchQr and checked with the QR payment service (QrScanService.ProcessScanAsync); the
''' customer, the transaction and its items are shown. Enter again takes the customer into the
''' voucher (as the WeldaLio card does) and marks the scan done (UpdateQrStatusAsync); Esc gives
''' a shown scan back (CancelQrScanAsync). Either way the box removes itself.
''' </summary>
Public Class ScanQrControl
    Private myScan As RequestResponseQR.QRResponse
    Private myQr As String = String.Empty

    Private Sub ScanQrControl_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If Parent IsNot Nothing Then
            Me.Left = (Parent.ClientSize.Width - Me.Width) \ 2
            Me.Top = (Parent.ClientSize.Height - Me.Height) \ 2
        End If
        DGV.Columns.Add("ProductName", "Item")
        DGV.Columns.Add("Size", "Size")
        DGV.Columns.Add("Qty", "Qty")
        DGV.Columns.Add("MRP", "MRP")
        DGV.Columns.Add("Discount", "Discount")
        DGV.Columns("ProductName").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        For Each coln As String In {"Qty", "MRP", "Discount"}
            DGV.Columns(coln).Width = 70
            DGV.Columns(coln).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
    End Sub

    ''' <summary>The QR service is reached at the QrScanApi setting, as this shop (licence, branch, user).</summary>
    Private Function Scan_Config() As RequestResponseQR.ScanConfig
        Return New RequestResponseQR.ScanConfig With {.ApiBaseUrl = My.MySettings.Default.QrScanApi, .LoginId = CuInfo.licNo, .Branch = compid, .Username = currentuserNAME, .Qr = myQr}
    End Function

    Private Async Sub TxtSearchQr_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TxtSearchQr.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            If myScan IsNot Nothing Then
                Await Accept_Scan()
            ElseIf TxtSearchQr.Text.Trim.Length > 0 Then
                Await Process_Scan()
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            e.SuppressKeyPress = True
            If myScan IsNot Nothing Then
                Try
                    Await New QrScanService().CancelQrScanAsync(Scan_Config())
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
            Close_Me()
        End If
    End Sub

    Private Async Function Process_Scan() As Task
        myQr = TxtSearchQr.Text.Trim
        lblInfo.Text = "Checking..." : lblInfo.Refresh()
        Try
            Dim result As RequestResponseQR.QRApiResponse(Of RequestResponseQR.QRResponse) = Await New QrScanService().ProcessScanAsync(Scan_Config())
            If result Is Nothing OrElse Not result.Success OrElse result.Data Is Nothing Then
                lblInfo.Text = If(result Is Nothing OrElse String.IsNullOrEmpty(result.Message), "QR not found", result.Message)
                TxtSearchQr.SelectAll()
                Exit Function
            End If
            myScan = result.Data
            lblCustomer.Text = myScan.CustName & "  " & myScan.CustMobile
            lblTran.Text = "No. " & myScan.TranVcn & "  Date " & myScan.TranDate & "  Amount " & myScan.TranAmount
            DGV.Rows.Clear()
            If myScan.Items IsNot Nothing Then
                For Each it As RequestResponseQR.ItemData In myScan.Items
                    DGV.Rows.Add(it.ProductName, it.Size, it.Qty, Format(it.MRP, "0.00"), Format(it.Discount, "0.00"))
                Next
            End If
            TxtSearchQr.ReadOnly = True
            lblInfo.Text = "Enter-Take customer, Esc-Cancel"
        Catch ex As Exception
            lblInfo.Text = ex.Message
            TxtSearchQr.SelectAll()
        End Try
    End Function

    Private Async Function Accept_Scan() As Task
        Try
            Dim result As RequestResponseQR.QRApiResponse(Of RequestResponseQR.QRResponse) = Await New QrScanService().UpdateQrStatusAsync(Scan_Config())
            If result Is Nothing OrElse Not result.Success Then
                lblInfo.Text = If(result Is Nothing OrElse String.IsNullOrEmpty(result.Message), "Scan not updated", result.Message)
                Exit Function
            End If
        Catch ex As Exception
            lblInfo.Text = ex.Message
            Exit Function
        End Try
        Dim tf As transactionform = CType(FindForm(), transactionform)
        tf.txtGeneral1.Text = myScan.CustName & String.Empty
        tf.txtGeneral2.Text = myScan.CustMobile & String.Empty
        Close_Me()
    End Function

    Private Sub Close_Me()
        Dim tf As transactionform = CType(FindForm(), transactionform)
        If Parent IsNot Nothing Then Parent.Controls.Remove(Me)
        tf.panelShadow.Visible = False
        tf.DGV.Enabled = True
        tf.DGV.Focus()
        ' Disposed once the key event that closed the box has returned.
        tf.BeginInvoke(New MethodInvoker(AddressOf Me.Dispose))
    End Sub

End Class
