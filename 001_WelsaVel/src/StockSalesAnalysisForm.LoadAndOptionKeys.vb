' Sets up keyboard entry for a stock and sales analysis filter screen. On load it sizes and
' centres the form, fills both date boxes with one default day, and sets two report options for
' restaurant or bar companies. The filter boxes share highlight handlers and a KeyDown handler:
' Escape closes the screen and returns to the main form, and PageDown runs the preview click
' handler. Each field also has its own KeyDown handler. It passes the key and a comma-separated
' option list to ChangeTextForAll, then moves focus forward on Enter and back on Up along a fixed
' chain from the From date to Route. Fields set to SELECTED open a picker form behind a shadow
' form.
Partial Public Class StockSalesAnalysisForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs unloadframe first, then fixes the size and centres the form inside mainwidth by
    ''' mainheight. For example, a main width of 1016 gives Left = (1016 - 616) / 2 = 200. The /
    ''' operator yields a Double, which is converted implicitly to the integer Left and Top.
    ''' </summary>
    Private Sub StockSalesAnalysisForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        unloadframe()
        Me.Width = 616
        Me.Height = 600
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2
        ' Both date boxes start on the later of the two last-transaction dates, bills against
        ' challans, so the default range covers a single day. On a tie the bills date is used. The
        ' dd-MM-yyyy format matters because the date Leave handlers splice a new year after the
        ' first five characters.
        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
            txtDateFrom.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else
            txtDateFrom.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
        End If
        ' InStr returns 0 when the text is absent, so any company type containing RESTAURANT or
        ' BAR, even inside a longer word, gets these defaults. Both values appear in the option
        ' lists that the field handlers below pass to ChangeTextForAll.
        If InStr(comptype, "RESTAURANT") > 0 Or InStr(comptype, "BAR") > 0 Then
            txtReportType.Text = "Qty & Sale Value"
            txtItems.Text = "TRANSACTION+CLOSING"
        End If
    End Sub
    ''' <summary>
    ''' sender is typed as Object, so BackColor and ForeColor are set late-bound, which needs Option
    ''' Strict Off. Sending {Home} puts the caret at the start of the existing text each time a
    ''' field is entered.
    ''' </summary>
    Private Sub txtReport_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.Enter, txtCity.Enter, txtMr.Enter, txtArea.Enter, txtNumberTo.Enter, txtNumberFrom.Enter, txtReportType.Enter, txtOpeValue.Enter, txtRecValue.Enter, txtClsValue.Enter, txtItems.Enter, txtCompany.Enter, txtGodwon.Enter, txtDateFrom.Enter, txtDateTo.Enter, txtBatch.Enter, txtRout.Enter, txtIssuValue.Enter, TxtCategary.Enter
        sender.backColor = Color.Blue
        sender.forecolor = Color.White
        SendKeys.Send("{Home}")
    End Sub
    ''' <summary>
    ''' The two date boxes are left out of this list because their own Leave handlers validate the
    ''' date first and then restore the same colours.
    ''' </summary>
    Private Sub txtReport_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.Leave, txtCity.Leave, txtMr.Leave, txtArea.Leave, txtNumberTo.Leave, txtNumberFrom.Leave, txtReportType.Leave, txtOpeValue.Leave, txtRecValue.Leave, txtClsValue.Leave, txtItems.Leave, txtCompany.Leave, txtGodwon.Leave, txtBatch.Leave, txtRout.Leave, txtIssuValue.Leave, TxtCategary.Leave
        sender.backColor = Color.SeaShell
        sender.forecolor = Color.Blue
    End Sub

    ''' <summary>
    ''' An entry that IsDate rejects shows a message and calls Focus to send the user back. A valid
    ''' date outside the financial year keeps its first five characters, the dd-MM part, and takes a
    ''' new year. A date before financialyearfrom gets the year of financialyearto, and one after
    ''' financialyearto gets the year of financialyearfrom. Day and month never change, and the
    ''' rewritten text is not checked again.
    ''' </summary>
    Private Sub txtDateFrom_Leave(sender As Object, e As System.EventArgs) Handles txtDateFrom.Leave
        If IsDate(txtDateFrom.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
        Else
            If Convert.ToDateTime(txtDateFrom.Text) < financialyearfrom Then
                txtDateFrom.Text = Mid(txtDateFrom.Text, 1, 5) & Year(financialyearto)
            ElseIf Convert.ToDateTime(txtDateFrom.Text) > financialyearto Then
                txtDateFrom.Text = Mid(txtDateFrom.Text, 1, 5) & Year(financialyearfrom)
            End If
        End If
        sender.backColor = Color.SeaShell
        sender.forecolor = Color.Blue
    End Sub
    ''' <summary>
    ''' Applies the same validation and year correction as txtDateFrom_Leave to the To date. From
    ''' and To are not compared with each other here, so a To date earlier than From passes.
    ''' </summary>
    Private Sub txtDateTo_Leave(sender As Object, e As System.EventArgs) Handles txtDateTo.Leave
        If IsDate(txtDateTo.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateTo.Focus()
        Else
            If Convert.ToDateTime(txtDateTo.Text) < financialyearfrom Then
                txtDateTo.Text = Mid(txtDateTo.Text, 1, 5) & Year(financialyearto)
            ElseIf Convert.ToDateTime(txtDateTo.Text) > financialyearto Then
                txtDateTo.Text = Mid(txtDateTo.Text, 1, 5) & Year(financialyearfrom)
            End If
        End If
        sender.backColor = Color.SeaShell
        sender.forecolor = Color.Blue
    End Sub
    ''' <summary>
    ''' This handler runs as well as each box's own KeyDown handler for the same key. Escape closes
    ''' this form and ReportShadowForm, calls loadframe, then re-enables and activates mainform with
    ''' focus on its first button. PageDown calls the preview handler directly with btnView as
    ''' sender, so the report can be started from any filter field.
    ''' </summary>
    Private Sub txtREPORT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParty.KeyDown, txtCity.KeyDown, txtArea.KeyDown, txtMr.KeyDown, txtRout.KeyDown, txtCompany.KeyDown, txtGodwon.KeyDown, txtNumberTo.KeyDown, txtNumberFrom.KeyDown, txtReportType.KeyDown, txtOpeValue.KeyDown, txtRecValue.KeyDown, txtClsValue.KeyDown, txtItems.KeyDown, txtDateFrom.KeyDown, txtDateTo.KeyDown, txtBatch.KeyDown, txtIssuValue.KeyDown, TxtCategary.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ReportShadowForm.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
        If e.KeyCode = Keys.PageDown Then
            btnPreviewReport_Click(btnView, New System.EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Enter moves to the To date. There is no Up branch because this is the first field in the
    ''' chain.
    ''' </summary>
    Private Sub txtDateFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDateTo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter moves on to the number range and Up goes back, the pattern that every field handler
    ''' below repeats.
    ''' </summary>
    Private Sub txtDateTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNumberFrom.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtDateFrom.Focus()
        End If
    End Sub
    Private Sub txtNumberFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumberFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNumberTo.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtDateTo.Focus()
        End If
    End Sub
    Private Sub txtNumberTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumberTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtReportType.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtNumberFrom.Focus()
        End If
    End Sub
    Private Sub txtReportType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReportType.KeyDown
        ' The key is copied into an Integer for ChangeTextForAll. The value 13 tested below is the
        ' key code of Keys.Enter.
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, txtReportType, "Qty & Sale Value,Qty & Value,Qty Only,Qty Closing Only,Detail-1,Detail-2")
        If KeyCode = 13 Then
            txtOpeValue.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtNumberTo.Focus()
        End If
    End Sub
    Private Sub txtOpeValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOpeValue.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ' The opening value field is offered only A-Rate. The receipt and issue fields offer only
        ' Tran.Rate, and the closing field offers both.
        ChangeTextForAll(Me, KeyCode, txtOpeValue, "A-Rate")
        If KeyCode = 13 Then
            txtRecValue.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtReportType.Focus()
        End If
    End Sub
    Private Sub txtRecValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRecValue.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, txtRecValue, "Tran.Rate")
        If KeyCode = 13 Then
            txtIssuValue.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtOpeValue.Focus()
        End If
    End Sub
    Private Sub txtIssuValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIssuValue.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, txtIssuValue, "Tran.Rate")
        If KeyCode = 13 Then
            txtClsValue.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtRecValue.Focus()
        End If
    End Sub
    Private Sub txtClsValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtClsValue.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, txtClsValue, "A-Rate,Tran.Rate")
        If KeyCode = 13 Then
            txtItems.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtIssuValue.Focus()
        End If
    End Sub
    Private Sub txtItems_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItems.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ' Offers the three item scopes. TRANSACTION+CLOSING is the value the Load handler presets
        ' for restaurant and bar companies.
        ChangeTextForAll(Me, KeyCode, txtItems, "ALL,TRANSACTION ONLY,TRANSACTION+CLOSING")
        If KeyCode = 13 Then
            txtBatch.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtClsValue.Focus()
        End If
    End Sub
    Private Sub txtBatch_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBatch.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, txtBatch, "NO,YES")
        If KeyCode = 13 Then
            txtCompany.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtItems.Focus()
        End If
    End Sub
    ''' <summary>
    ''' When Enter is pressed on SELECTED, this form is disabled and the item group picker opens
    ''' behind ShadowForm2 in selectgroup mode, with this form's name passed as meCallFrom.
    ''' </summary>
    Private Sub txtCompany_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCompany.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, txtCompany, "ALL,SELECTED")
        If KeyCode = 13 Then
            If txtCompany.Text = "SELECTED" Then
                Me.Enabled = False
                ShadowForm2.Close()
                ShadowForm2.Show()
                ItemGroupListForm.loadFor = "selectgroup"
                ItemGroupListForm.meCallFrom = Me.Name
                ShadowForm2.ShadoAlign(ItemGroupListForm)
                ItemGroupListForm.DGV.Focus()
                ' An empty group list closes the picker, re-enables this form and sends focus back
                ' to the From date instead of on to category.
                If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                    ItemGroupListForm.Close()
                    Me.Enabled = True
                    txtDateFrom.Focus()
                End If
            Else
                TxtCategary.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtBatch.Focus()
        End If
    End Sub
    Private Sub TxtCategary_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TxtCategary.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, TxtCategary, "ALL,SELECTED")
        If KeyCode = 13 Then
            If TxtCategary.Text = "SELECTED" Then
                Me.Enabled = False
                ShadowForm2.Close()
                ShadowForm2.Show()
                ' The category picker receives this form object itself as meLoadFrom, while most
                ' other pickers here receive the form's name.
                categaryListForm.meLoadAs = "multiselect"
                categaryListForm.meLoadFrom = Me
                ShadowForm2.ShadoAlign(categaryListForm)
                categaryListForm.DGV.Focus()
                ' With no categories, the shadow and the picker are closed, this form is
                ' re-enabled, and the field falls back to ALL before moving on to the godown
                ' field.
                If categaryListForm.DGV.Rows.Count <= 0 Then
                    ShadowForm2.Close()
                    categaryListForm.Close()
                    Me.Enabled = True
                    TxtCategary.Text = "ALL"
                    txtGodwon.Focus()
                End If
            Else
                txtGodwon.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtCompany.Focus()
        End If
    End Sub
    Private Sub txtGodwon_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGodwon.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, txtGodwon, "ALL,SELECTED")
        If KeyCode = 13 Then
            If txtGodwon.Text = "SELECTED" Then
                ' The multi-store picker opens only when Setting.Store is not "01". Otherwise the
                ' field is forced back to ALL. This picker does not disable this form, and it gets
                ' txtGodwon as meFocusTo. An empty store list closes the picker and moves on to
                ' the party field.
                If Setting.Store <> "01" Then
                    ShadowForm3.Close()
                    ShadowForm3.Show()
                    MultiStoreForm.meLoadAs = "multi"
                    MultiStoreForm.meCallTo = Me
                    MultiStoreForm.meFocusTo = txtGodwon
                    ShadowForm3.ShadoAlign(MultiStoreForm)
                    MultiStoreForm.DGV.Focus()
                    If MultiStoreForm.DGV.Rows.Count <= 0 Then
                        ShadowForm3.Close()
                        MultiStoreForm.Close()
                        txtParty.Focus()
                    End If
                Else
                    txtGodwon.Text = "ALL"
                    txtParty.Focus()
                End If
            Else
                txtParty.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            TxtCategary.Focus()
        End If
    End Sub
    Private Sub txtParty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParty.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, txtParty, "ALL,SELECTED")
        If KeyCode = 13 Then
            If txtParty.Text = "SELECTED" Then
                ' The ledger filter that saveformload receives is C6 when Realcust is Y, and All
                ' otherwise.
                If setupmodule.Setting.Realcust = "Y" Then
                    real = "C6"
                Else
                    real = "All"
                End If
                ShadowForm.Close()
                ShadowForm.Show()
                ' Each SELECTED party entry first increments the shared ledIndex and then creates
                ' a new ledgerform in that slot of newLedgerForm, so no earlier instance is
                ' reused. The form is aligned, loaded with the filter and focused, and only then
                ' is this form disabled. meFocusTo is txtMr, the salesman field, although Enter
                ' with ALL goes to City.
                ledIndex += 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "multiselect"
                newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString
                newLedgerForm(ledIndex).meFocusTo = txtMr
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                Me.Enabled = False
            Else
                txtCity.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtGodwon.Focus()
        End If
    End Sub
    Private Sub txtCity_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCity.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, txtCity, "ALL,SELECTED")
        If KeyCode = 13 Then
            ' The station picker disables this form after it opens, and no branch handles an empty
            ' list.
            If txtCity.Text = "SELECTED" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                StationForm.meLoadAs = "multiselect"
                StationForm.meLoadFrom = Me.Name.ToString

                ShadowForm3.ShadoAlign(StationForm)
                StationForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtMr.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtParty.Focus()
        End If
    End Sub

    Private Sub txtMr_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMr.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, txtMr, "ALL,SELECTED")
        If KeyCode = 13 Then
            ' Unlike the city and area pickers, the salesman picker leaves this form enabled. It
            ' also has no fallback for an empty list.
            If txtMr.Text = "SELECTED" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                SalesManForm.meLoadAs = "multiselect"
                SalesManForm.meLoadFrom = Me.Name.ToString

                ShadowForm3.ShadoAlign(SalesManForm)
                SalesManForm.DGV.Focus()
            Else
                txtArea.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtCity.Focus()
        End If
    End Sub
    Private Sub txtArea_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtArea.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, KeyCode, txtArea, "ALL,SELECTED")
        If KeyCode = 13 Then
            ' Area is the last field with its own handler. Enter with ALL moves to the route box,
            ' which has only the shared handlers.
            If txtArea.Text = "SELECTED" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                AreaListForm.meLoadAs = "multiselect"
                AreaListForm.meLoadFrom = Me.Name.ToString
                ShadowForm2.ShadoAlign(AreaListForm)
                AreaListForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtRout.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtMr.Focus()
        End If
    End Sub
End Class
