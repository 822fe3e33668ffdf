Partial Friend Class SalePurchaseRegisterForm

    ''' <summary>
    ''' A double click on a ledger row opens the period panel on the row's month (Ledger or Monthly
    ''' then opens its book); on any other row it steps in as Enter does (DGV_KeyDown).
    ''' </summary>
    Private Sub DGV_DoubleClick(sender As Object, e As EventArgs) Handles DGV.DoubleClick
        If DGV.CurrentRow Is Nothing Then Exit Sub
        If DGV.Item("typ", DGV.CurrentRow.Index).Value = "ledger" Then
            If meAsDaily = True Then
                txtDateFromLed.Text = Format(Me.fromDate, "dd-MM-yyyy")
                txtDateToLed.Text = Format(Me.toDate, "dd-MM-yyyy")
            Else
                txtDateFromLed.Text = Format(DateSerial(myYear, myMonth, 1), "dd-MM-yyyy")
                txtDateToLed.Text = Format(DateSerial(myYear, myMonth + 1, 0), "dd-MM-yyyy")
            End If
            panelMain.Enabled = False
            Shadow("select")
            txtDateFromLed.Focus()
        Else
            DGV_KeyDown(DGV, New KeyEventArgs(Keys.Enter))
        End If
    End Sub

    ''' <summary>Back on the register tab the grid takes the keys again.</summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then DGV.Focus()
    End Sub

    Private Sub tabReg_Enter(sender As Object, e As EventArgs) Handles tabReg.Enter
        DGV.Focus()
        cmbGraphStyle.Visible = False
    End Sub

    Private Sub tabGraph_Enter(sender As Object, e As EventArgs) Handles tabGraph.Enter
        cmbGraphStyle.Visible = True
    End Sub

    ''' <summary>Left or Right goes back to the register tab.</summary>
    Private Sub cmbGraphStyle_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbGraphStyle.KeyDown
        If e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Then
            TabControl1.SelectedIndex = 0
            e.Handled = True
        End If
    End Sub

    ''' <summary>"2D" draws the chart flat, any other style in 3D.</summary>
    Private Sub cmbGraphStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGraphStyle.SelectedIndexChanged, cmbGraphStyle.TextChanged
        Chart1.ChartAreas(0).Area3DStyle.Enable3D = (cmbGraphStyle.Text <> "2D")
        DGV.Focus()
    End Sub

    ''' <summary>Closes the period panel and gives the grid the keys back (Cancel, or Escape in the panel).</summary>
    Private Sub Close_SelectPeriod()
        panelSelectPeriod.Visible = False
        panelShadow.Visible = False
        panelMain.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close_SelectPeriod()
    End Sub

    Private Sub btnLedger_KeyDown(sender As Object, e As KeyEventArgs) Handles btnLedger.KeyDown, btnMonthly.KeyDown, btnCancel.KeyDown
        If e.KeyCode = Keys.Escape Then Close_SelectPeriod()
    End Sub

    ''' <summary>
    ''' Ledger (date-wise) and Monthly open the ledger of the current row for the panel's period,
    ''' as the row's Enter does through the period picker.
    ''' </summary>
    Private Sub btnLedger_Click(sender As Object, e As EventArgs) Handles btnLedger.Click, btnMonthly.Click
        Try
            slIndex = slIndex + 1
            newSingleLedgerDisplayForm(slIndex) = New singleledgerform
            With newSingleLedgerDisplayForm(slIndex)
                .meLoadAs = "SalePurTaxRegister"
                .meCallTo = Me
                .meFocusTo = DGV
                .meDate_Month = If(sender Is btnMonthly, "monthly", "datewise")
                .myFromDate = Convert.ToDateTime(txtDateFromLed.Text)
                .myToDate = Convert.ToDateTime(txtDateToLed.Text)
                .MyPartyCode = Trim(DGV.Item("ORDNO", DGV.CurrentRow.Index).Value)
                .MyPartyUnder = ""
                If sender Is btnMonthly Then .loadVoucherOf_Single_Monthly() Else .loadVoucherOf_Single_ledger()
            End With
            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            If newSingleLedgerDisplayForm(slIndex).DGV.Rows.Count > 0 Then
                Me.Enabled = False
                newSingleLedgerDisplayForm(slIndex).Show()
                newSingleLedgerDisplayForm(slIndex).DGV.Focus()
            Else
                newSingleLedgerDisplayForm(slIndex).Close()
                slIndex = slIndex - 1
                MsgBox("No record found")
                Close_SelectPeriod()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub txtDateLed_Enter(sender As Object, e As EventArgs) Handles txtDateFromLed.Enter, txtDateToLed.Enter
        sender.BackColor = colorMybaseSelectedBack
        sender.ForeColor = colorMybaseSelectedFore
        SendKeys.Send("{Home}")
    End Sub

    Private Sub txtDateLed_Leave(sender As Object, e As EventArgs) Handles txtDateFromLed.Leave, txtDateToLed.Leave
        sender.BackColor = colorMybaseBack
        sender.ForeColor = colorMybaseTextFore
    End Sub

    ''' <summary>Enter moves from the from date to the to date, then to Ledger; Escape closes the panel.</summary>
    Private Sub txtDateLed_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFromLed.KeyDown, txtDateToLed.KeyDown
        If e.KeyCode = Keys.Escape Then Close_SelectPeriod()
        If e.KeyCode = Keys.Enter Then
            If sender Is txtDateFromLed Then txtDateToLed.Focus() Else btnLedger.Focus()
        End If
    End Sub

    Private Sub btn_Enter(sender As Object, e As EventArgs) Handles btnView.Enter, btnPrint.Enter, btnCan.Enter, btnCancel.Enter, btnMonthly.Enter, btnLedger.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.Yellow
    End Sub

    Private Sub btn_Leave(sender As Object, e As EventArgs) Handles btnView.Leave, btnPrint.Leave, btnCan.Leave, btnCancel.Leave, btnMonthly.Leave, btnLedger.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Black
    End Sub

End Class
