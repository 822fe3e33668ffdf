Partial Public Class DailyMrReportForm

    ''' <summary>
    ''' The opener sets myReportType. Both dates start at the later of the last bill and last
    ''' challan dates, as the other daily reports do.
    ''' </summary>
    Private Sub DailyMrReportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        unloadframe()
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = 50
        Dim lastDate As Date = If(transactionmodule.myLastTransactionDateInventoryBills >= transactionmodule.myLastTransactionDateInventoryChallan,
                                  transactionmodule.myLastTransactionDateInventoryBills, transactionmodule.myLastTransactionDateInventoryChallan)
        txtDateFrom.Text = Format(lastDate, "dd-MM-yyyy")
        txtDateTo.Text = Format(lastDate, "dd-MM-yyyy")
    End Sub

    ''' <summary>The choice boxes take the report forms' colours while the cursor is in them.</summary>
    Private Sub txtReport_Enter(sender As Object, e As EventArgs) Handles txtReportFor.Enter, txtArea.Enter, txtRout.Enter
        sender.backColor = Color.DarkGreen
        sender.forecolor = Color.White
        SendKeys.Send("{Home}")
    End Sub

    Private Sub txtReport_Leave(sender As Object, e As EventArgs) Handles txtReportFor.Leave, txtArea.Leave, txtRout.Leave
        sender.backColor = Color.LightBlue
        sender.forecolor = Color.Navy
    End Sub

    ''' <summary>Escape leaves as Cancel does; PageDown previews, from any of the boxes.</summary>
    Private Sub txtREPORT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtReportFor.KeyDown, txtArea.KeyDown, txtRout.KeyDown
        If e.KeyCode = Keys.Escape Then btnCancelReort_Click(btnCancelReort, New System.EventArgs)
        If e.KeyCode = Keys.PageDown Then btnPreviewReport_Click(btnPreviewReport, New System.EventArgs)
    End Sub

    ''' <summary>Space or the arrows step through the choices Report_Statement names; Enter moves on.</summary>
    Private Sub txtReportFor_KeyDown(sender As Object, e As KeyEventArgs) Handles txtReportFor.KeyDown
        Dim keyascii As Integer = CInt(e.KeyCode)
        ChangeTextForAll(Me, keyascii, txtReportFor, "SALE - S/R - S/W,SALE - S/R,SALE,SALE RETURN,S/R SCRAPE WASTE,REPLACEMENT")
        If keyascii = 13 Then txtOther.Focus()
        If e.KeyCode = Keys.Up Then txtDateTo.Focus()
    End Sub

    ''' <summary>SELECTED opens the areas to pick (AreaListForm returns their parties to myAreaCodeList).</summary>
    Private Sub txtArea_KeyDown(sender As Object, e As KeyEventArgs) Handles txtArea.KeyDown
        Dim keyascii As Integer = CInt(e.KeyCode)
        ChangeTextForAll(Me, keyascii, txtArea, "ALL,SELECTED")
        If keyascii = 13 Then
            If txtArea.Text = "SELECTED" Then
                ShadowForm2.Close() : ShadowForm2.Show() : AreaListForm.meLoadAs = "multiselect" : AreaListForm.meLoadFrom = Me.Name : ShadowForm2.ShadoAlign(AreaListForm)
                AreaListForm.DGV.Focus() : Me.Enabled = False
            Else
                myAreaCodeList = ""
                txtRout.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtGroup.Focus()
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
                txtOperator.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtArea.Focus()
    End Sub

End Class
