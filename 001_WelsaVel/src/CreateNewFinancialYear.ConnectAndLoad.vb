' Runs a form that either creates a new financial year or carries balances from the previous year
' into the current one, depending on whether meLoadAs is "newyear" or "carry". On load, the option
' boxes get their default Yes/No texts. FormAlign then lays out the detail panel, and FillDetail
' reads the company table through the login connection to set the year ids and date ranges. The
' form moves from the detail panel to the confirm buttons, then to the transfer options after
' btnNewCreate. NewConFinancialYear needs NewName and oldYearId set first. Escape or the No button
' returns to the shadow form or the main form, depending on the mode.
Partial Friend Class CreateNewFinancialYear
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Connects NewConStr to the year named by NewName and oldCon to the year named by oldYearId.
    ''' On a server the catalog is ServerDataBase &amp; "_hms_" &amp; id; otherwise it is the Access
    ''' file hms-&lt;id&gt;.MDB in the application's data folder, opened with dbPass. For example,
    ''' NewName "A02" gives data\hms-A02.MDB. NewConStr is reused, not created here, so it must
    ''' already exist and be closed. oldCon is replaced with a new connection on each call.
    ''' </summary>
    Public Sub NewConFinancialYear()
        If DataFrom = "server" Then
            NewConStr.ConnectionString = "Provider=SQLOLEDB;Data Source=" & ServerPath & ";Initial Catalog=" & ServerDataBase & "_hms_" & NewName & ";uid=" & ServerUserId & ";password=" & ServerUserPass
        Else
            NewConStr.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & My.Application.Info.DirectoryPath & "\data\" & "hms-" & NewName & ".MDB;" & "Jet OLEDB:Database Password=" & dbPass & ";"
        End If
        ' The new year's connection opens before oldCon is rebuilt, so if this Open throws, oldCon
        ' keeps its previous object.
        NewConStr.Open()
        oldCon = New OleDb.OleDbConnection
        If DataFrom = "server" Then
            oldCon.ConnectionString = "Provider=SQLOLEDB;Data Source=" & ServerPath & ";Initial Catalog=" & ServerDataBase & "_hms_" & oldYearId & ";uid=" & ServerUserId & ";password=" & ServerUserPass
        Else
            oldCon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & My.Application.Info.DirectoryPath & "\data\" & "hms-" & oldYearId & ".MDB;" & "Jet OLEDB:Database Password=" & dbPass & ";"
        End If
        oldCon.Open()
    End Sub
    ''' <summary>
    ''' Shows only the detail panel and sizes the form to that panel plus the heading, centred on
    ''' mainwidth and mainheight3. For example, a panel 400 wide with mainwidth 1000 gives Left =
    ''' 300. In carry mode it hides the per-document transfer option pairs that this mode does not
    ''' offer.
    ''' </summary>
    Public Sub FormAlign()
        PanelTransfer.Visible = False
        PanelFinanceButton.Visible = False
        PanelFinanceDetail.Visible = True
        Me.Height = PanelFinanceDetail.Height + PanelHeading.Height
        Me.Width = PanelFinanceDetail.Width
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight3 - Me.Height) / 2
        If meLoadAs = "carry" Then
            lblHeading.Text = "Carry Balances"
            lblPartyNotinTransaction.Visible = False
            txtPNotInTransaction.Visible = False

            lblItemNotinTransaction.Visible = False
            txtItemnotinTransaction.Visible = False

            lblSalesChallan.Visible = False
            txtSaleChallan.Visible = False

            lblSalesreturn.Visible = False
            txtSalereturn.Visible = False

            lblSalesScrapeWaste.Visible = False
            txtSaleScrapewaste.Visible = False

            lblIssue.Visible = False
            txtIssue.Visible = False

            lblPurchaseChallan.Visible = False
            txtPurChallan.Visible = False

            lblPurchaseReturn.Visible = False
            txtPurReturn.Visible = False

            lblPurchaseScrapeWaste.Visible = False
            txtPurScrapeWaste.Visible = False

            lblRecieve.Visible = False
            txtRecieve.Visible = False

            ' When the settings turn off carrying ledger balances, both ledger boxes are disabled
            ' and fixed at "No", and focus skips ahead to the item balance box.
            If Setting.CarryLedgerBalances = "N" Then
                txtLedgerClosingbal.Enabled = False
                txtOutstanding.Enabled = False

                txtLedgerClosingbal.Text = "No"
                txtOutstanding.Text = "No"

                txtItemClosingBal.Focus()

            End If
            ' This runs after the ledger check, so when both settings are "N", this later Focus
            ' call decides where the focus lands.
            If Setting.CarryItemBalances = "N" Then
                txtItemClosingBal.Enabled = False
                txtItemClosingBal.Text = "No"

                txtPNotInTransaction.Focus()

            End If
        Else
            lblHeading.Text = "New Year creation"
        End If
        lblHeading.Font = New Font("Courier New", 18, FontStyle.Bold)
    End Sub

    ''' <summary>
    ''' Uses its own connection from connectionStringLogin and closes it at the end. In newyear mode
    ''' it finds the latest company row that shares the current company's prefix. The prefix is the
    ''' first two characters when compid has five characters; otherwise it is the first character,
    ''' and only three-character ids match. The server and Access queries differ only in substring
    ''' versus MID. For example, compid "AB003" matches ids that start with "AB", and the highest
    ''' such id is taken.
    ''' </summary>
    Public Sub FillDetail()
        Dim cn As OleDb.OleDbConnection = New OleDb.OleDbConnection
        cn.ConnectionString = connectionStringLogin
        cn.Open()
        Try
            If meLoadAs = "newyear" Then
                Dim JJ As String = String.Empty

                If DataFrom = "server" Then
                    If Len(compid) = 5 Then
                        JJ = "SELECT TOP 1 ID as NewID,COMPFROM,COMPTO FROM company WHERE substring(id,1,2)=? GROUP BY ID,COMPFROM,COMPTO ORDER BY ID DESC"
                    Else
                        JJ = "SELECT TOP 1 ID as NewID,COMPFROM,COMPTO FROM company WHERE substring(id,1,1)=? and len(id)=3 GROUP BY ID,COMPFROM,COMPTO ORDER BY ID DESC"
                    End If
                Else
                    If Len(compid) = 5 Then
                        JJ = "SELECT TOP 1 ID as NewID,COMPFROM,COMPTO FROM company WHERE MID(id,1,2)=? GROUP BY ID,COMPFROM,COMPTO ORDER BY ID DESC"
                    Else
                        JJ = "SELECT TOP 1 ID as NewID,COMPFROM,COMPTO FROM company WHERE MID(id,1,1)=? and len(id)=3 GROUP BY ID,COMPFROM,COMPTO ORDER BY ID DESC"
                    End If
                End If

                Dim tDa4 As New OleDb.OleDbDataAdapter(JJ, cn)
                ' OleDb binds this single parameter by position, so its name is only a label. The
                ' prefix uses the same length rule that chose the query.
                tDa4.SelectCommand.Parameters.AddWithValue("@prefix", If(Len(compid) = 5, Mid(compid, 1, 2), Mid(compid, 1, 1)))
                Dim tDs4 As New DataSet
                tDa4.Fill(tDs4, "Company_Table")

                If tDs4.Tables("Company_Table").Rows.Count > 0 Then
                    ' NewName is the id after the latest year. The new year starts the day after
                    ' that year's end, and its proposed end is one year after that end. For
                    ' example, COMPTO 31-03-2024 gives a start of 01-04-2024 and a proposed end of
                    ' 31-03-2025.
                    NewName = Get_NextAlfaNumericValue(tDs4.Tables("Company_Table").Rows(0)("NEWID").ToString)
                    NewFromYear = DateAdd(DateInterval.Day, 1, Convert.ToDateTime(tDs4.Tables("Company_Table").Rows(0)("COMPTO").ToString))
                    txtDateTo.Text = Format(DateAdd(DateInterval.Year, 1, Convert.ToDateTime(tDs4.Tables("Company_Table").Rows(0)("COMPTO").ToString)), "dd-MM-yyyy")
                    ' Setting the picker raises its ValueChanged handler, which writes txtDateTo
                    ' again in the same dd-MM-yyyy format.
                    DateTimePicker2.Value = Convert.ToDateTime(txtDateTo.Text)
                    FromYearFromDate = Convert.ToDateTime(tDs4.Tables("Company_Table").Rows(0)("COMPFROM").ToString)
                    FromYearToDate = Convert.ToDateTime(tDs4.Tables("Company_Table").Rows(0)("COMPto").ToString)
                    ToYearFromDate = NewFromYear
                    ToYearToDate = Convert.ToDateTime(txtDateTo.Text)

                    lblPDateFrom.Text = "From : " + Format(Convert.ToDateTime(tDs4.Tables("Company_Table").Rows(0)("COMPFROM").ToString), "dd-MM-yyyy")
                    lblPDateFrom.Text = lblPDateFrom.Text + " To : " & Format(Convert.ToDateTime(tDs4.Tables("Company_Table").Rows(0)("COMPTO").ToString), "dd-MM-yyyy")
                    lblDateFrom.Text = Format(Convert.ToDateTime(NewFromYear), "dd-MM-yyyy")
                End If
                txtDateTo.Focus()
            ElseIf meLoadAs = "carry" Then
                ' In carry mode it fetches the current company row and the row whose id
                ' Get_PreviousAlfaNumericValue returns, both limited to that TYPE value. The
                ' descending ID order puts the larger id in row 0. When the previous id sorts
                ' below compid, row 1 is the source year and row 0 is the destination year.
                Dim Prev As String = Get_PreviousAlfaNumericValue(compid)
                Dim JJ As String = "SELECT * FROM company WHERE (id=? OR id=?) AND [TYPE]='ZZZZZYYYY' ORDER BY ID DESC"
                Dim tDa4 As New OleDb.OleDbDataAdapter(JJ, cn)
                tDa4.SelectCommand.Parameters.AddWithValue("@prev", Prev)
                tDa4.SelectCommand.Parameters.AddWithValue("@compid", compid)
                Dim tDs4 As New DataSet
                tDa4.Fill(tDs4, "Company_Table")

                txtDateTo.Visible = False
                If tDs4.Tables("Company_Table").Rows.Count > 0 Then
                    FromYearFromDate = Convert.ToDateTime(tDs4.Tables("Company_Table").Rows(1)("COMPFROM").ToString)
                    FromYearToDate = Convert.ToDateTime(tDs4.Tables("Company_Table").Rows(1)("COMPto").ToString)
                    ToYearFromDate = Convert.ToDateTime(tDs4.Tables("Company_Table").Rows(0)("COMPFROM").ToString)
                    ToYearToDate = Convert.ToDateTime(tDs4.Tables("Company_Table").Rows(0)("COMPto").ToString)

                    Label3.Text = "From " + Format(Convert.ToDateTime(tDs4.Tables("Company_Table").Rows(1)("COMPFROM").ToString), "dd-MM-yyyy")
                    Label3.Text = Label3.Text + " To " & Format(Convert.ToDateTime(tDs4.Tables("Company_Table").Rows(1)("COMPTO").ToString), "dd-MM-yyyy")
                    ' carryFrom and carryTo hold the source and destination year ids for the carry
                    ' step.
                    carryFrom = tDs4.Tables("Company_Table").Rows(1)("id").ToString

                    Label2.Text = "From : " + Format(Convert.ToDateTime(tDs4.Tables("Company_Table").Rows(0)("COMPFROM").ToString), "dd-MM-yyyy")
                    Label2.Text = Label2.Text + " To : " & Format(Convert.ToDateTime(tDs4.Tables("Company_Table").Rows(0)("COMPTO").ToString), "dd-MM-yyyy")
                    carryTo = tDs4.Tables("Company_Table").Rows(0)("id").ToString

                End If
                ' Carry mode has no date to enter, so it goes straight to the confirm buttons.
                PanelFinanceDetail.Visible = False
                PanelFinanceButton.Visible = True
                btnNewFinancilaNo.Focus()
            End If
        Catch ex As Exception
            ' Any failure in either branch shows the full exception text, and execution still
            ' reaches the Close below.
            MsgBox(ex.ToString)
        End Try
        cn.Close()
    End Sub

    ''' <summary>
    ''' The two balance-carry option boxes and txtItemClosingBal start as "Yes" and every other
    ''' option as "No". FormAlign runs next and may override some of them with "No" from the
    ''' settings. FillDetail runs last because in carry mode it hides the detail panel that
    ''' FormAlign has just shown; swapping the two calls would leave that panel visible.
    ''' </summary>
    Private Sub CreateNewFinancialYear_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtLedgerClosingbal.Text = "Yes"
        txtOutstanding.Text = "Yes"
        txtItemClosingBal.Text = "Yes"

        txtScrapeWaste.Text = "No"
        txtPNotInTransaction.Text = "No"
        txtItemnotinTransaction.Text = "No"

        txtSaleChallan.Text = "No"
        txtSalereturn.Text = "No"
        txtSaleScrapewaste.Text = "No"
        txtIssue.Text = "No"

        txtPurChallan.Text = "No"
        txtPurReturn.Text = "No"
        txtPurScrapeWaste.Text = "No"
        txtRecieve.Text = "No"

        txtSaleOrder.Text = "No"
        txtPurOrder.Text = "No"

        FormAlign()
        FillDetail()

    End Sub

    ''' <summary>
    ''' Highlights whichever of the two buttons has focus; btn_Leave restores the normal colours.
    ''' </summary>
    Private Sub btn_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewFinancilaNo.Enter, btnNewCreate.Enter
        sender.BackColor = Color.Green
        sender.ForeColor = Color.Yellow
    End Sub

    Private Sub btn_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewFinancilaNo.Leave, btnNewCreate.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub btn_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnNewFinancilaNo.KeyDown, btnNewCreate.KeyDown
        ' Escape on either button takes the same cancel path as btnNewFinancilaNo_Click. Any other
        ' key is left to the button, so Space on btnNewCreate still creates.
        If e.KeyCode <> Keys.Escape Then
        ElseIf meLoadAs = "newyear" Then
            ' In newyear mode, closing the form returns to the shadow form, re-aligned to
            ' GateWayFrom.
            Me.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(GateWayFrom)
        ElseIf meLoadAs = "carry" Then
            ' In carry mode, the shadow form is closed too, loadframe runs, and the main form is
            ' re-enabled with focus on its first button.
            Me.Close()
            ShadowForm.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Switches to the transfer options panel. In carry mode that panel's height is forced to 200
    ''' before the form is sized to it. The form is centred on mainheight, not the mainheight3 that
    ''' FormAlign uses. The shadow form is kept the same size and offset 15 pixels right and down.
    ''' </summary>
    Private Sub btnNewCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewCreate.Click
        lblHeading.Text = "Transfer Options"
        PanelFinanceDetail.Visible = False
        PanelFinanceButton.Visible = False
        PanelTransfer.Visible = True
        PanelTransfer.Top = PanelHeading.Height
        If meLoadAs = "carry" Then
            PanelTransfer.Height = 200
            Me.Height = PanelTransfer.Height + PanelHeading.Height
        Else
            Me.Height = PanelTransfer.Height + PanelHeading.Height
        End If
        Me.Width = PanelTransfer.Width
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2

        ShadowForm.Left = Me.Left + 15
        ShadowForm.Top = Me.Top + 15
        ShadowForm.Height = Me.Height
        ShadowForm.Width = Me.Width


        ' For example, a source year of 01-04-2023 to 31-03-2024 and a destination of 01-04-2024
        ' to 31-03-2025 gives "2023-2024   To   2024-2025".
        Label5.Text = Year(FromYearFromDate) & "-" & Year(FromYearToDate) & "   To   " & Year(ToYearFromDate) & "-" & Year(ToYearToDate)

        ' Each option box blends into the panel until it has focus; txt_Enter and txt_Leave switch
        ' the colours on focus.
        txtLedgerClosingbal.BackColor = PanelTransfer.BackColor
        txtOutstanding.BackColor = PanelTransfer.BackColor
        txtItemClosingBal.BackColor = PanelTransfer.BackColor
        txtScrapeWaste.BackColor = PanelTransfer.BackColor
        txtPNotInTransaction.BackColor = PanelTransfer.BackColor
        txtItemnotinTransaction.BackColor = PanelTransfer.BackColor
        txtSaleChallan.BackColor = PanelTransfer.BackColor
        txtSalereturn.BackColor = PanelTransfer.BackColor
        txtSaleScrapewaste.BackColor = PanelTransfer.BackColor
        txtIssue.BackColor = PanelTransfer.BackColor
        txtPurChallan.BackColor = PanelTransfer.BackColor
        txtPurReturn.BackColor = PanelTransfer.BackColor
        txtPurScrapeWaste.BackColor = PanelTransfer.BackColor
        txtRecieve.BackColor = PanelTransfer.BackColor

        ' This follows the same focus rule as FormAlign: each later Focus call overrides the
        ' earlier one, so focus skips any box the settings disabled.
        txtLedgerClosingbal.Focus()
        If Setting.CarryLedgerBalances = "N" Then
            txtItemClosingBal.Focus()
        End If
        If Setting.CarryItemBalances = "N" Then
            txtPNotInTransaction.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Takes the same two exits as Escape in btn_KeyDown, so a change to either path must also be
    ''' made in the other.
    ''' </summary>
    Private Sub btnNewFinancilaNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewFinancilaNo.Click
        If meLoadAs = "newyear" Then
            Me.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(GateWayFrom)
        ElseIf meLoadAs = "carry" Then
            Me.Close()
            ShadowForm.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Keeps txtDateTo in dd-MM-yyyy, the format that FillDetail writes and the Enter handler
    ''' copies into Label2.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        txtDateTo.Text = Format(DateTimePicker2.Value, "dd-MM-yyyy")
    End Sub

    ''' <summary>
    ''' Enter copies the entered range into Label2 and moves to the confirm buttons. Escape closes
    ''' the form and returns to the shadow form, as the newyear cancel does.
    ''' </summary>
    Private Sub txtDateTo_KeyDown(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.KeyEventArgs) Handles txtDateTo.KeyDown
        If EventArgs.KeyCode = Keys.Enter Then
            Label2.Text = "From : " + lblDateFrom.Text + " To : " & txtDateTo.Text
            PanelFinanceButton.Show()
            PanelFinanceDetail.Visible = False
            btnNewFinancilaNo.Focus()
        End If
        If EventArgs.KeyCode = Keys.Escape Then
            Me.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(GateWayFrom)
        End If
    End Sub

    ''' <summary>
    ''' Highlights the option box that has focus; txt_Leave sets it back to white with blue text.
    ''' </summary>
    Private Sub txt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecieve.Enter, txtPurScrapeWaste.Enter, txtPurReturn.Enter, txtPurChallan.Enter, txtIssue.Enter, txtSaleScrapewaste.Enter, txtSalereturn.Enter, txtSaleChallan.Enter, txtItemnotinTransaction.Enter, txtPNotInTransaction.Enter, txtScrapeWaste.Enter, txtItemClosingBal.Enter, txtOutstanding.Enter, txtLedgerClosingbal.Enter, txtPurOrder.Enter, txtSaleOrder.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecieve.Leave, txtPurScrapeWaste.Leave, txtPurReturn.Leave, txtPurChallan.Leave, txtIssue.Leave, txtSaleScrapewaste.Leave, txtSalereturn.Leave, txtSaleChallan.Leave, txtItemnotinTransaction.Leave, txtPNotInTransaction.Leave, txtScrapeWaste.Leave, txtItemClosingBal.Leave, txtOutstanding.Leave, txtLedgerClosingbal.Leave, txtPurOrder.Leave, txtSaleOrder.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

End Class
