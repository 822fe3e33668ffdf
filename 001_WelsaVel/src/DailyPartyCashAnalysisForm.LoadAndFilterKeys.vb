' Sets up the party cash report form and lets the user fill its filter fields with the keyboard.
' On load, the form sets its size and position and defaults both dates to the later of the two
' last-transaction dates. It also picks a title from myReportType and fills the operator list from
' the login table. The Enter key moves forward through the fields, from the from-date to the
' preview button, and the Up key moves back. Option fields send each key to ChangeTextForAll with
' a comma-separated list of choices. Escape closes the form and returns to the main form, and
' PageDown runs the preview handler.
Imports System.Data.OleDb

Partial Public Class DailyPartyCashAnalysisForm
    Inherits System.Windows.Forms.Form

    Private Sub DailyPartyCashAnalysisForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        unloadframe()
        Me.Width = 530
        Me.Height = 420
        ' Centres the form horizontally within mainwidth. For example, a mainwidth of 1030 gives
        ' (1030 - 530) / 2 = 250.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = 50

        ' Uses whichever last transaction date is later. When the two dates are equal, the bills
        ' date is used.
        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
            txtDateFrom.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else
            txtDateFrom.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
        End If

        ' Any other report type leaves the title at its designer text.
        If myReportType = "statement" Or myReportType = "statement2" Then
            lblTitle.Text = "PARTY STATEMENT"
        ElseIf myReportType = "summary" Then
            lblTitle.Text = "PARTY SUMMARY"
        ElseIf myReportType = "groupwise" Then
            lblTitle.Text = "PARTY / GROUP WISE SUMMARY"
        ElseIf myReportType = "productwise" Then
            lblTitle.Text = "PARTY / PRODUCT WISE SUMMARY"

        ElseIf myReportType = "productwisestatement" Then
            lblTitle.Text = "PARTY / PRODUCT WISE STATEMENT"

        End If

        txtOperator.Items.Clear()
        Dim cn As New OleDbConnection
        Dim adp As OleDbDataAdapter
        Dim ds As DataSet
        Dim sql As String

        cn.ConnectionString = connectionStringLogin
        cn.Open()
        ' Reads every login row. The names go after "All", so index 0 is always "All". If the
        ' login table is empty, the list holds only "All".
        sql = "select * from login"
        adp = New OleDbDataAdapter(sql, cn)
        ds = New DataSet
        adp.Fill(ds, "login")
        cn.Close()

        txtOperator.Items.Add("All")
        For Each r As DataRow In ds.Tables("login").Rows
            txtOperator.Items.Add(r("name"))
        Next

        txtOperator.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' One handler serves all the filter fields, so sender is late-bound and its colour properties
    ''' are set by name. Sending {Home} puts the caret at the start of the text.
    ''' </summary>
    Private Sub txtReport_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Enter, txtReportFor.Enter, txtDateTo.Enter, txtOther.Enter, txtItem.Enter, txtMr.Enter, txtArea.Enter, txtRout.Enter, txtOperator.Enter
        sender.backColor = Color.DarkGreen
        sender.forecolor = Color.White
        SendKeys.Send("{Home}")
    End Sub

    ''' <summary>
    ''' The two date boxes are left out because their own Leave handlers validate the date before
    ''' they reset the same colours.
    ''' </summary>
    Private Sub txtReport_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReportFor.Leave, txtOther.Leave, txtItem.Leave, txtMr.Leave, txtArea.Leave, txtRout.Leave, txtOperator.Leave
        sender.backColor = Color.PaleTurquoise
        sender.forecolor = Color.Navy

    End Sub


    Private Sub txtDateFrom_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Leave
        ' An unreadable date shows a message and takes focus back. The colours below are still
        ' reset.
        If IsDate(txtDateFrom.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
        ElseIf Convert.ToDateTime(txtDateFrom.Text) < financialyearfrom Then
            ' Keeps the first five characters (the day and month, in dd-MM form) and replaces only
            ' the year. For a year running 01-04-2023 to 31-03-2024, an entry of 15-01-2023
            ' becomes 15-01-2024.
            txtDateFrom.Text = Mid(txtDateFrom.Text, 1, 5) & Year(financialyearto)
        ElseIf Convert.ToDateTime(txtDateFrom.Text) > financialyearto Then
            ' A date after the year's end takes the start year. With the same year, 10-05-2024
            ' becomes 10-05-2023.
            txtDateFrom.Text = Mid(txtDateFrom.Text, 1, 5) & Year(financialyearfrom)
        End If
        sender.backColor = Color.PaleTurquoise
        sender.forecolor = Color.Navy

    End Sub
    Private Sub txtDateTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateTo.Leave
        ' The same checks as for the from-date, applied to the to-date.
        If IsDate(txtDateTo.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateTo.Focus()
        ElseIf Convert.ToDateTime(txtDateTo.Text) < financialyearfrom Then
            txtDateTo.Text = Mid(txtDateTo.Text, 1, 5) & Year(financialyearto)
        ElseIf Convert.ToDateTime(txtDateTo.Text) > financialyearto Then
            txtDateTo.Text = Mid(txtDateTo.Text, 1, 5) & Year(financialyearfrom)
        End If
        sender.backColor = Color.PaleTurquoise
        sender.forecolor = Color.Navy

    End Sub

    ''' <summary>
    ''' Runs together with each field's own KeyDown handler for the same key. txtOperator is not in
    ''' this list, so Escape and PageDown do nothing there.
    ''' </summary>
    Private Sub txtREPORT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown, txtReportFor.KeyDown, txtDateTo.KeyDown, txtOther.KeyDown, txtItem.KeyDown, txtMr.KeyDown, txtArea.KeyDown, txtRout.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Closes this form and its shadow, then re-enables and activates the main form. Focus
            ' goes to the main form's first button.
            Me.Close()
            ReportShadowForm.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
        If e.KeyCode = Keys.PageDown Then
            ' Calls the preview click handler directly, as if the preview button had been pressed.
            btnPreviewReport_Click(btnPreviewReport, New System.EventArgs())
        End If
    End Sub
    Private Sub txtDateFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDateTo.Focus()
        End If
    End Sub
    Private Sub txtDateTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtReportFor.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtDateFrom.Focus()
        End If
    End Sub
    Private Sub txtReportFor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReportFor.KeyDown
        ' Passes the key and the choices for the report-for field to ChangeTextForAll. After that,
        ' Enter moves forward and Up moves back.
        ChangeTextForAll(Me, e.KeyCode, txtReportFor, "SALE - S/R - S/W,SALE - S/R,SALE,SALE RETURN,S/R SCRAPE WASTE,REPLACEMENT,ALL")
        If e.KeyCode = Keys.Enter Then txtOther.Focus()
        If e.KeyCode = Keys.Up Then txtDateTo.Focus()
    End Sub
    Private Sub txtOther_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOther.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtOther, "NO,YES")
        If e.KeyCode = Keys.Enter Then txtItem.Focus()
        If e.KeyCode = Keys.Up Then txtReportFor.Focus()
    End Sub
    Private Sub txtItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItem.KeyDown
        ' The choices for the item field depend on the report type. Groupwise reports offer
        ' quantity choices, productwise reports offer batch-wise, and all others offer NO or YES.
        If myReportType = "groupwise" Then
            ChangeTextForAll(Me, e.KeyCode, txtItem, "NO,TOTAL QTY,QTY+FREE")
        ElseIf myReportType = "productwise" Then
            ChangeTextForAll(Me, e.KeyCode, txtItem, "NO,BATCH WISE")
        Else
            ChangeTextForAll(Me, e.KeyCode, txtItem, "NO,YES")
        End If
        If e.KeyCode = Keys.Enter Then txtMr.Focus()
        If e.KeyCode = Keys.Up Then txtOther.Focus()
    End Sub
    Private Sub txtMr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMr.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtMr, "ALL,SELECTED")
        If e.KeyCode = Keys.Enter Then
            ' "SELECTED" opens the salesman list in multiselect mode instead of moving to the next
            ' field. meLoadFrom tells the list form which form opened it.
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
        If e.KeyCode = Keys.Up Then txtItem.Focus()
    End Sub
    Private Sub txtArea_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtArea.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtArea, "ALL,SELECTED")
        If e.KeyCode = Keys.Enter Then
            ' Opens the area list in multiselect mode, passing this form's name in the same way as
            ' the salesman list.
            If txtArea.Text = "SELECTED" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                AreaListForm.meLoadAs = "multiselect"
                AreaListForm.meLoadFrom = Me.Name.ToString
                ShadowForm2.ShadoAlign(AreaListForm)
                AreaListForm.DGV.Focus()
                ' Disables this form so that input goes only to the area list until this form is
                ' enabled again.
                Me.Enabled = False
            Else
                txtRout.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtMr.Focus()
    End Sub
    Private Sub txtRout_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRout.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtRout, "ALL,SELECTED")
        If e.KeyCode = Keys.Enter Then
            ' Follows the same pattern with the route list. Any other value moves on to the
            ' operator field.
            If txtRout.Text = "SELECTED" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                RouteListForm.meLoadAs = "multiselect"
                RouteListForm.meLoadFrom = Me.Name.ToString
                ShadowForm2.ShadoAlign(RouteListForm)
                RouteListForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtOperator.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtArea.Focus()
    End Sub
    Private Sub txtOperator_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOperator.KeyDown
        ' Enter moves to the preview button. The Up key is not handled for this field.
        If e.KeyCode = Keys.Enter Then
            btnPreviewReport.Focus()
        End If
    End Sub

    Private Sub btnPreviewReport_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreviewReport.Enter, btnPrintReport.Enter, btnCancelReort.Enter, btnEmail.Enter, btnExport.Enter

        ' Any of the five report buttons turns blue with white text when it gets focus.
        sender.BackColor = System.Drawing.Color.Blue
        sender.ForeColor = Color.White
    End Sub
End Class
