Partial Public Class DailyGroupReportForm

    ''' <summary>
    ''' The choice boxes take the report forms' colours while the cursor is in them, the caret at
    ''' their start (as DailySupplierReportForm does).
    ''' </summary>
    Private Sub txtReport_Enter(sender As Object, e As EventArgs) Handles txtReportFor.Enter, txtMr.Enter, txtRout.Enter
        sender.backColor = Color.DarkGreen
        sender.forecolor = Color.White
        SendKeys.Send("{Home}")
    End Sub

    Private Sub txtReport_Leave(sender As Object, e As EventArgs) Handles txtReportFor.Leave, txtMr.Leave, txtRout.Leave
        sender.backColor = Color.LightBlue
        sender.forecolor = Color.Navy
    End Sub

    ''' <summary>Escape leaves as Cancel does; PageDown previews, from any of the boxes.</summary>
    Private Sub txtREPORT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtReportFor.KeyDown, txtMr.KeyDown, txtRout.KeyDown
        If e.KeyCode = Keys.Escape Then btnCancelReort_Click(btnCancelReort, New System.EventArgs)
        If e.KeyCode = Keys.PageDown Then btnReport_Click(btnPreviewReport, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Space or the arrows step through the sale (or purchase) choices the report's queries name;
    ''' Enter moves on.
    ''' </summary>
    Private Sub txtReportFor_KeyDown(sender As Object, e As KeyEventArgs) Handles txtReportFor.KeyDown
        Dim keyascii As Integer = CInt(e.KeyCode)
        If myReportFor = "sale" Then
            ChangeTextForAll(Me, keyascii, txtReportFor, "SALE - S/R - S/W,SALE - S/R,SALE,SALE RETURN,S/R SCRAPE WASTE,REPLACEMENT")
        Else
            ChangeTextForAll(Me, keyascii, txtReportFor, "PURCHASE - P/R - S/W,PURCHASE - P/R,PURCHASE,PURCHASE RETURN,P/R SCRAPE WASTE,REPLACEMENT")
        End If
        If keyascii = 13 Then txtOther.Focus()
        If e.KeyCode = Keys.Up Then txtDateTo.Focus()
    End Sub

    ''' <summary>SELECTED opens the salesmen to pick (SalesManForm returns their list to myMrCodeList).</summary>
    Private Sub txtMr_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMr.KeyDown
        Dim keyascii As Integer = CInt(e.KeyCode)
        ChangeTextForAll(Me, keyascii, txtMr, "ALL,SELECTED")
        If keyascii = 13 Then
            If txtMr.Text = "SELECTED" Then
                Me.Enabled = False
                ShadowForm3.Close() : ShadowForm3.Show() : SalesManForm.meLoadAs = "multiselect" : SalesManForm.meLoadFrom = Me.Name
                ShadowForm3.ShadoAlign(SalesManForm) : SalesManForm.DGV.Focus()
            Else
                myMrCodeList = ""
                txtArea.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtItem.Focus()
    End Sub

    ''' <summary>SELECTED opens the routes to pick (RouteListForm returns their parties to myRoutCodeList).</summary>
    Private Sub txtRout_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRout.KeyDown
        Dim keyascii As Integer = CInt(e.KeyCode)
        ChangeTextForAll(Me, keyascii, txtRout, "ALL,SELECTED")
        If keyascii = 13 Then
            If txtRout.Text = "SELECTED" Then
                ShadowForm2.Close() : ShadowForm2.Show() : RouteListForm.meLoadAs = "multiselect" : RouteListForm.meLoadFrom = Me.Name : ShadowForm2.ShadoAlign(RouteListForm)
                RouteListForm.DGV.Focus() : Me.Enabled = False
            Else
                myRoutCodeList = ""
                txtStatus.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtArea.Focus()
    End Sub

End Class
