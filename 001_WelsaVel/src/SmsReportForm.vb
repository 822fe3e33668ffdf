''' <summary>
''' Bulk SMS > Report: asks a date, then shows the gateway's sent-SMS report for that date (the
''' report address EmailSharedFunction.SmsReport reads for today). Esc on the date closes the form.
''' </summary>
Public Class SmsReportForm
    ''' <summary>
    ''' "date" shows the date panel over the report with its shadow.
    ''' </summary>
    Public Sub Shadow(ByVal pnl As String)
        If pnl = "date" Then
            panelDate.Visible = True
            panelShadow.Left = panelDate.Left + 15
            panelShadow.Top = panelDate.Top + 15
            panelShadow.Width = panelDate.Width
            panelShadow.Height = panelDate.Height
            panelShadow.Visible = True
            panelDate.BringToFront()
            txtDate.Text = Format(Today, "dd/MM/yyyy")
            txtDate.Focus()
        End If
    End Sub

    Private Sub txtDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDate.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim d As Date
            If Not Date.TryParseExact(txtDate.Text, "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then
                MsgBox("Please enter a valid date", vbCritical)
                Exit Sub
            End If
            panelDate.Visible = False
            panelShadow.Visible = False
            Try
                Dim strURL1 As String = "https://smscgateway.com/sentreportapi.asp?username=" & Setting.SmsUserId & "&password=" & Setting.SmsPassword & "&date=" & Format(d, "d/M/yyyy")
                Dim hit As New Net.WebClient
                txtReport.Text = hit.DownloadString(strURL1)
            Catch ex As Exception
                txtReport.Text = "Please check your internet connection"
            End Try
            txtReport.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            CloseForm()
        End If
    End Sub

    Private Sub txtReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtReport.KeyDown
        If e.KeyCode = Keys.Escape Then Shadow("date")
    End Sub

    Private Sub CloseForm()
        Me.Close()
        mainform.Enabled = True
        mainform.Focus()
    End Sub
End Class
