' Sets up a report parameter form whose size, title and Item choices depend on myReportType, and
' drives its keyboard-only entry. On load it sizes and centres the form, puts the later of the two
' last-transaction dates into both date boxes, and fills the operator list with "All" followed by
' each name in the login table. Shared Enter and Leave handlers colour the focused field; the two
' date boxes reset their own colours after checking the date against the financial year. KeyDown
' handlers chain the fields Date From, Date To, Report For, Other, Item, Mr, with Up stepping
' back. Escape closes the form and returns to the main form, and PageDown runs the preview.
Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form

    Private Sub DailyPartyReportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        unloadframe()
        ' Width is fixed. The summary type gets height 450 and keeps the cash amount label and box
        ' visible; every other type hides them and uses 420.
        Me.Width = 530
        If myReportType = "summary" Then
            Me.Height = 450
        Else
            Label4.Visible = False
            txtCashAmount.Visible = False
            Me.Height = 420
        End If
        ' Centres the form against mainwidth; for example, mainwidth 1366 gives Left = (1366 -
        ' 530) / 2 = 418.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = 50

        ' On equal dates the bills date is used. Either way From and To start on the same day,
        ' giving a one-day range.
        If transactionmodule.myLastTransactionDateInventoryBills >= transactionmodule.myLastTransactionDateInventoryChallan Then
            txtDateFrom.Text = Format(transactionmodule.myLastTransactionDateInventoryBills, "dd-MM-yyyy")
            txtDateTo.Text = Format(transactionmodule.myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else
            txtDateFrom.Text = Format(transactionmodule.myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
            txtDateTo.Text = Format(transactionmodule.myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
        End If
        ' statement and statement2 share one title. A type not listed here leaves lblTitle with
        ' its designer text.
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
        ' Close sits in Finally so a failed Fill does not leave the connection open; Open itself
        ' is outside the Try.
        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = connectionStringLogin
        conn.Open()
        Dim qry = "select * from login"
        Dim dataadapter As New OleDb.OleDbDataAdapter(qry, conn)
        Dim ds As New DataSet
        Try
            dataadapter.Fill(ds, "login")
        Finally
            conn.Close()
        End Try
        ' "All" is added first at index 0, so SelectedIndex 0 below defaults the operator filter
        ' to all operators.
        txtOperator.Items.Add("All")
        For Each row As DataRow In ds.Tables("login").Rows
            txtOperator.Items.Add(row("name"))
        Next
        txtOperator.SelectedIndex = 0
    End Sub

    Private Sub txtReport_Enter(sender As Object, e As EventArgs) Handles txtReportFor.Enter, txtRout.Enter, txtOther.Enter, txtItem.Enter, txtDateTo.Enter, txtDateFrom.Enter, txtMr.Enter, txtOperator.Enter, txtCashAmount.Enter, txtArea.Enter
        ' sender is late-bound, so each wired control must expose BackColor and ForeColor. The
        ' Home key moves the caret to the start of the text.
        sender.backColor = Color.DarkGreen
        sender.forecolor = Color.White
        SendKeys.Send("{Home}")
    End Sub

    ''' <summary>
    ''' The date boxes are not wired here; their own Leave handlers reset the colours after
    ''' validating.
    ''' </summary>
    Private Sub txtReport_Leave(sender As Object, e As EventArgs) Handles txtReportFor.Leave, txtRout.Leave, txtOther.Leave, txtItem.Leave, txtMr.Leave, txtOperator.Leave, txtCashAmount.Leave, txtArea.Leave
        sender.backColor = Color.PaleTurquoise
        sender.forecolor = Color.Navy
    End Sub

    Private Sub txtDateFrom_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave
        ' On an unparsable date, focus is sent back to the box, but the colours below are still
        ' reset.
        If Not IsDate(txtDateFrom.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
        Else
            ' A date outside the financial year keeps its day and month and takes the other year of
            ' the range. A day before the start gets the year of financialyearto. A day after the
            ' end gets the year of financialyearfrom. A date still outside is refused.
            If Convert.ToDateTime(txtDateFrom.Text) < financialyearfrom Or Convert.ToDateTime(txtDateFrom.Text) > financialyearto Then
                SwapDateIntoFinancialYear(txtDateFrom)
            End If
        End If
        sender.backColor = Color.PaleTurquoise
        sender.forecolor = Color.Navy
    End Sub

    Private Sub txtDateTo_Leave(sender As Object, e As EventArgs) Handles txtDateTo.Leave
        If Not IsDate(txtDateTo.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateTo.Focus()
        Else
            If Convert.ToDateTime(txtDateTo.Text) < financialyearfrom Or Convert.ToDateTime(txtDateTo.Text) > financialyearto Then
                SwapDateIntoFinancialYear(txtDateTo)
            End If
        End If
        sender.backColor = Color.PaleTurquoise
        sender.forecolor = Color.Navy
    End Sub

    ''' <summary>
    ''' Several boxes listed here also have their own KeyDown handler, so both handlers run for one
    ''' key. txtOperator is not wired here, so Escape and PageDown do nothing in it.
    ''' </summary>
    Private Sub txtREPORT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtReportFor.KeyDown, txtRout.KeyDown, txtOther.KeyDown, txtItem.KeyDown, txtDateTo.KeyDown, txtDateFrom.KeyDown, txtMr.KeyDown, txtCashAmount.KeyDown, txtArea.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ' This form and the shadow form close first, then mainform is re-enabled and activated
            ' before its first button takes focus.
            ReportShadowForm.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
        If e.KeyCode = Keys.PageDown Then
            ' Runs the preview handler directly with a new EventArgs, the same path as clicking
            ' the button.
            btnPreviewReport_Click(btnPreviewReport, New EventArgs)
        End If
    End Sub

    Private Sub txtDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDateTo.Focus()
        End If
    End Sub

    Private Sub txtDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtReportFor.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtDateFrom.Focus()
        End If
    End Sub

    Private Sub txtReportFor_KeyDown(sender As Object, e As KeyEventArgs) Handles txtReportFor.KeyDown
        ' The choices are passed as one comma-separated string in the order the helper receives
        ' them.
        ChangeTextForAll(Me, e.KeyCode, txtReportFor, "SALE - S/R - S/W,SALE - S/R,SALE,SALE RETURN,S/R SCRAPE WASTE,REPLACEMENT,ALL")
        If e.KeyCode = Keys.Enter Then
            txtOther.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtDateTo.Focus()
        End If
    End Sub

    Private Sub txtOther_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOther.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtOther, "NO,YES")
        If e.KeyCode = Keys.Enter Then
            txtItem.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtReportFor.Focus()
        End If
    End Sub

    Private Sub txtItem_KeyDown(sender As Object, e As KeyEventArgs) Handles txtItem.KeyDown
        ' The Item choices depend on the report type: groupwise has four, productwise two, and
        ' every other type NO/YES.
        If myReportType = "groupwise" Then
            ChangeTextForAll(Me, e.KeyCode, txtItem, "NO,TOTAL QTY,QTY+FREE,YES")
        ElseIf myReportType = "productwise" Then
            ChangeTextForAll(Me, e.KeyCode, txtItem, "NO,BATCH WISE")
        Else
            ChangeTextForAll(Me, e.KeyCode, txtItem, "NO,YES")
        End If
        If e.KeyCode = Keys.Enter Then
            txtMr.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtOther.Focus()
        End If
    End Sub
End Class
