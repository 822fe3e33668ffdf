' Lists the brick-detail entries between modDateFrom and modDateTo in the DGV grid, totals eight
' quantity columns into labels, and handles the keys and buttons of the date panel and the grid.
' The two date boxes accept dd-MM-yyyy text, and Check_DateFromValidated and Check_DateToValidated
' adjust the parsed dates. The Enter-key handlers clear the shared dateValidated flag and then
' move focus; if the Validated event then sets the flag, validation passed. Accept either opens
' MultiSeriesForm or calls Fill. In the grid, Delete removes a voucher and reloads the list, and
' Enter opens the voucher in bricksdetailform. Escape and Cancel re-enable the main form and close
' this one.
Imports System.DateTime
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports System.IO

Partial Public Class bricksModifyForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the grid from the database each time it is called, after deletes as well. At the
    ''' end it closes pleasewaitform. Any exception is shown in a message box and is not rethrown.
    ''' </summary>
    Public Sub load_transactionList()
        Dim qrysearch As String
        Dim myadapter As OleDbDataAdapter
        Dim mycommand As OleDbCommand
        Dim count As Integer

        Dim myDGV_BricksBharai_X1 As Double
        Dim myDGV_Pcs_BharaiX As Double
        Dim myDGV_Pcs_BharaiY As Double
        Dim myDGV_Bricks_NikasiX1 As Double
        Dim myDGV_pcs_Nikasi As Double
        Dim myDGV_Bricks_BharaiBk As Double
        Dim myDGV_Bricks_NikasiBK As Double
        Dim myDGV_khanjar As Double


        Try

            ' In VB an empty string also compares equal to Nothing, so these lines only turn
            ' Nothing into an empty string.
            If filtNoFromTo = Nothing Then filtNoFromTo = ""
            If myPartyCodeList = Nothing Then myPartyCodeList = ""
            If myCityCodeList = Nothing Then myCityCodeList = ""
            If myAreaCodeList = Nothing Then myAreaCodeList = ""
            If myRoutCodeList = Nothing Then myRoutCodeList = ""
            If myMrCodeList = Nothing Then myMrCodeList = ""

            lblSearch.Text = ""

            ' Works out how many whole 28-pixel rows fit between the bottom of the header and the
            ' top of the search panel. For example, a 300-pixel gap gives Int(300/28) = 10 rows,
            ' so the grid gets a height of 280.
            count = Int((panelSearch.Top - (panelHeader.Top + panelHeader.Height)) / 28)
            count = count * 28

            With DGV
                .Left = 0
                ' Splits the leftover pixels evenly above and below the grid. With a 300-pixel gap
                ' and a height of 280, the grid starts 10 pixels below the header.
                .Top = panelHeader.Top + panelHeader.Height + ((panelSearch.Top - (panelHeader.Top + panelHeader.Height)) - count) / 2
                .Height = count
                .RowTemplate.Height = 28
                ' Clearing the columns also removes every row, so rows from an earlier load do not
                ' stay in the grid.
                .Columns.Clear()
            End With

            Call FormatDataGridView(DGV, StyleGrid.Bold, myColor.colorMybaseBack, "Courier New", myColor.colorMybaseTextFore, myColor.colorMybaseSelectedBack, myColor.colorMybaseSelectedFore, 4)
            ' Alternate rows use the base back colour with each RGB channel made 10 darker.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R - 10, myColor.colorMybaseBack.G - 10, myColor.colorMybaseBack.B - 10))

            Me.Refresh()

            Dim conn1 As New OleDbConnection
            With conn1
                .ConnectionString = connectionString
                .Open()
                ' Joins each bricksdetail row to its item to get billname. Both date bounds are
                ' inclusive, and the rows are sorted by date and then entry number.
                qrysearch = "select b.*,i.billname from bricksdetail as b,items as i where i.code=b.itemcode and b.entrydate>=? and b.entrydate<=? order by entrydate,entryno "

                mycommand = New OleDbCommand
                With mycommand
                    .Connection = conn1
                    .CommandText = qrysearch
                    ' OleDb binds parameters by position, not by name. These two must be added in
                    ' the same order as the two ? marks, from-date first.
                    .Parameters.AddWithValue("@dfrom", modDateFrom)
                    .Parameters.AddWithValue("@dto", modDateTo)
                End With

                myadapter = New OleDbDataAdapter(mycommand)
                myDt = New DataTable
                myadapter.Fill(myDt)
                ' The rows are now held in myDt, so the connection can close before the grid is
                ' filled.
                .Close()
                If myDt.Rows.Count > 0 Then
                    ' Because of the sort order, the last row has the latest entry date. Both
                    ' report date boxes are set to that date.
                    txtRepDateFrom.Text = Format(myDt.Rows(myDt.Rows.Count - 1)("entrydate"), "dd-MM-yyyy")
                    txtRepDateTo.Text = Format(myDt.Rows(myDt.Rows.Count - 1)("entrydate"), "dd-MM-yyyy")
                End If
            End With

            lblSearch.Text = ""

            ' The loop below sets cells by column name, so the columns must be created before any
            ' row is added.
            Create_DGV_Columns()
            Align_DGV_column()

            myDGV_BricksBharai_X1 = 0
            myDGV_Pcs_BharaiX = 0
            myDGV_Pcs_BharaiY = 0
            myDGV_Bricks_NikasiX1 = 0
            myDGV_pcs_Nikasi = 0
            myDGV_Bricks_BharaiBk = 0
            myDGV_Bricks_NikasiBK = 0
            myDGV_khanjar = 0


            ' Appends one grid row per DataRow and shows the date as dd-MM-yy. It also adds each
            ' of the eight quantity fields to its running total.
            For Each myDRow As DataRow In myDt.Rows
                DGV.Rows.Add()
                DGV.Rows(DGV.Rows.Count - 1).Cells("voucher").Value = myDRow("voucher")
                DGV.Rows(DGV.Rows.Count - 1).Cells("entryno").Value = myDRow("entryno")
                DGV.Rows(DGV.Rows.Count - 1).Cells("entrydate").Value = Format(myDRow("entrydate"), "dd-MM-yy")
                DGV.Rows(DGV.Rows.Count - 1).Cells("billname").Value = myDRow("billname")
                DGV.Rows(DGV.Rows.Count - 1).Cells("bricks_bharai_x1").Value = myDRow("bricks_bharai_x1")
                myDGV_BricksBharai_X1 = myDGV_BricksBharai_X1 + myDRow("bricks_bharai_x1")
                DGV.Rows(DGV.Rows.Count - 1).Cells("pcs_bharai_x").Value = myDRow("pcs_bharai_x")
                myDGV_Pcs_BharaiX = myDGV_Pcs_BharaiX + myDRow("pcs_bharai_x")
                DGV.Rows(DGV.Rows.Count - 1).Cells("pcs_bharai_y").Value = myDRow("pcs_bharai_y")
                myDGV_Pcs_BharaiY = myDGV_Pcs_BharaiY + myDRow("pcs_bharai_y")
                DGV.Rows(DGV.Rows.Count - 1).Cells("bricks_nikasi_x1").Value = myDRow("bricks_nikasi_x1")
                myDGV_Bricks_NikasiX1 = myDGV_Bricks_NikasiX1 + myDRow("bricks_nikasi_x1")
                DGV.Rows(DGV.Rows.Count - 1).Cells("pcs_nikasi").Value = myDRow("pcs_nikasi")
                myDGV_pcs_Nikasi = myDGV_pcs_Nikasi + myDRow("pcs_nikasi")
                DGV.Rows(DGV.Rows.Count - 1).Cells("bricks_bharai_bk").Value = myDRow("bricks_bharai_bk")
                myDGV_Bricks_BharaiBk = myDGV_Bricks_BharaiBk + myDRow("bricks_bharai_bk")
                DGV.Rows(DGV.Rows.Count - 1).Cells("bricks_nikasi_bk").Value = myDRow("bricks_nikasi_bk")
                myDGV_Bricks_NikasiBK = myDGV_Bricks_NikasiBK + myDRow("bricks_nikasi_bk")
                DGV.Rows(DGV.Rows.Count - 1).Cells("khanjar").Value = myDRow("khanjar")
                myDGV_khanjar = myDGV_khanjar + myDRow("khanjar")
            Next

            ' The "0" format shows the totals as whole numbers. A fractional total is rounded
            ' rather than truncated.
            lblTotFill.Text = Format(myDGV_BricksBharai_X1, "0")
            lblTotF1.Text = Format(myDGV_Pcs_BharaiX, "0")
            lblTotF2.Text = Format(myDGV_Pcs_BharaiY, "0")
            lblTotOut.Text = Format(myDGV_Bricks_NikasiX1, "0")
            lblTotPcs.Text = Format(myDGV_pcs_Nikasi, "0")
            lblTotBkFill.Text = Format(myDGV_Bricks_BharaiBk, "0")
            lblTotBkOut.Text = Format(myDGV_Bricks_NikasiBK, "0")
            lblTotKhanjar.Text = Format(myDGV_khanjar, "0")

            ' Rows were appended in myDt order, so index Count-1 is the latest entry. Making
            ' billname the current cell scrolls the grid to that row.
            If myDt.Rows.Count > 0 Then
                DGV.Rows(myDt.Rows.Count - 1).Selected = True
                DGV.CurrentCell = DGV.Rows(myDt.Rows.Count - 1).Cells("billname")
                DGV.Focus()
                DGV.Refresh()
            End If

            pleasewaitform.Close()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Shared by both date boxes. sender is used late-bound, which depends on the control having
    ''' BackColor and ForeColor.
    ''' </summary>
    Private Sub txtDateFrom_Enter(sender As Object, e As EventArgs) Handles txtDateFrom.Enter, txtDateTo.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Puts back the normal date-box colours that the Enter handler changed.
    ''' </summary>
    Private Sub txtDateFrom_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave, txtDateTo.Leave
        sender.BackColor = Color.LightYellow
        sender.ForeColor = Color.DarkGreen
    End Sub

    ''' <summary>
    ''' Validated fires only when Validating was not cancelled. So this flag tells the Enter-key
    ''' handler that the From date was accepted.
    ''' </summary>
    Private Sub txtDateFrom_Validated1(sender As Object, e As EventArgs) Handles txtDateFrom.Validated
        dateValidated = True
    End Sub

    Private Sub txtDateFrom_Validating1(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDateFrom.Validating
        '*************************************************************************************
        '*      PROCEDURE : VALIDATING EVENT OF FROM DATE TEXT BOX TO CHECK VALID DATES      *
        '*************************************************************************************
        Dim myDate As Date

        '---------------------------------------------------------------------------------------------------
        '                               IF ENTERED ENTRY IS NOT A VALID DATE, WARN THE USER AND CANCEL VALIDATION
        '                               IF ENTERED DATE IS VALID DATE, THEN CONVERT IT TO APPROPRIATE FY DATE FORMAT AGAINST THE COMPANY
        '---------------------------------------------------------------------------------------------------
        If Date.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, myDate) = False Or IsDate(txtDateFrom.Text) = False Then
            ' Reached when the text fails either the exact dd-MM-yyyy parse or IsDate. Cancelling
            ' keeps focus in the box, so dateValidated stays False.
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateFrom.Focus()
            Exit Sub
        Else
            '*** FUNCTION CHECK_DATEFROMVALIDATED TO CONVERT DATE TO APPROPRIATE FY FORMAT FOR VALIDATED DATE ***
            myDate = Check_DateFromValidated(myDate)
            ' Writes the adjusted date back in canonical dd-MM-yyyy form. The comparison below
            ' then parses consistent text.
            txtDateFrom.Text = Format(myDate, "dd-MM-yyyy")

            '---------------------------------------------------------------------------------------------------
            '                               IF FROM DATE CROSSES TO DATE, CONVERT THE TO DATE TO THE SAME DATE
            '---------------------------------------------------------------------------------------------------
            If Convert.ToDateTime(txtDateFrom.Text) > Convert.ToDateTime(txtDateTo.Text) Then
                ' Stops the range from inverting: a From date later than the To date pulls the To
                ' date up to match it.
                txtDateTo.Text = txtDateFrom.Text
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets the same shared flag as the From box, so the Enter-key handler for the To box can check
    ''' it after moving focus.
    ''' </summary>
    Private Sub txtDateTo_Validated1(sender As Object, e As EventArgs) Handles txtDateTo.Validated
        '*************************************************************************
        '*                  DATE TO TEXT BOX HAS BEEN VALIDATED                  *
        '*************************************************************************
        dateValidated = True
    End Sub

    Private Sub txtDateTo_Validating1(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDateTo.Validating
        '*************************************************************************
        '*      PROCEDURE : VALIDATING EVENT OF TO DATE TEXT BOX                 *
        '*************************************************************************
        Dim myDate As Date

        '---------------------------------------------------------------------------------------------------
        '                               IF ENTERED ENTRY IS NOT A VALID DATE, WARN THE USER AND CANCEL VALIDATION
        '                               IF ENTERED DATE IS VALID DATE, THEN CONVERT IT TO APPROPRIATE FY DATE FORMAT AGAINST THE COMPANY
        '---------------------------------------------------------------------------------------------------
        If Date.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, myDate) = False Or VB.IsDate(txtDateTo.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateTo.Focus()
            Exit Sub
        Else
            '*** FUNCTION CHECK_DATETOVALIDATED TO CONVERT DATE TO APPROPRIATE FY FORMAT FOR VALIDATED DATE ***
            myDate = Check_DateToValidated(myDate, Convert.ToDateTime(txtDateFrom.Text))
            txtDateTo.Text = Format(myDate, "dd-MM-yyyy")
        End If

    End Sub

    ''' <summary>
    ''' Escape runs the same steps as btnCancel.
    ''' </summary>
    Private Sub txtDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape restores and refocuses the main form, as btnCancel does, before closing.
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Me.Close()
        End If
        If e.KeyCode = Keys.Enter Then
            ' Moving focus fires Leave, Validating and Validated on txtDateFrom. If validation was
            ' cancelled, the flag is still False and focus goes back to the From box.
            dateValidated = False
            txtDateTo.Focus()
            If dateValidated = False Then txtDateFrom.Focus() : Exit Sub
            ' Runs only after a successful move, putting the caret at the start of the To box.
            SendKeys.Send("{Home}")
        End If
    End Sub

    Private Sub txtDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Escape Then
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Me.Close()
        End If
        If e.KeyCode = Keys.Enter Then
            dateValidated = False
            btnAccept.Focus()
            ' If the To date fails validation, focus returns to the To box and does not stay on
            ' btnAccept.
            If dateValidated = False Then txtDateTo.Focus()
        End If
        ' Up arrow goes back to the From box with the caret at the start, without validating the
        ' To box first.
        If e.KeyCode = Keys.Up Then
            txtDateFrom.Focus()
            SendKeys.Send("{Home}")
        End If
    End Sub

    Sub btnAccept_Click(eventSender As Object, eventArgs As EventArgs) Handles btnAccept.Click
        ' Each Series setting is paired with one type letter, for example Series_Sale with "S" and
        ' Series_PO with "X". When the setting for the current type modMDIStype(mTFind) is "Y",
        ' the series must be picked first. This form is disabled, and MultiSeriesForm is told to
        ' hand control back to this form and focus txtDateFrom.
        If (Setting.Series_Sale = "Y" And modMDIStype(mTFind) = "S") Or (Setting.Series_SR = "Y" And modMDIStype(mTFind) = "R") Or (Setting.Series_PR = "Y" And modMDIStype(mTFind) = "B") Or (Setting.Series_SRWS = "Y" And modMDIStype(mTFind) = "W") Or (Setting.Series_PRWS = "Y" And modMDIStype(mTFind) = "Q") Or (Setting.Series_RI = "Y" And modMDIStype(mTFind) = "O") Or (Setting.Series_RR = "Y" And modMDIStype(mTFind) = "C") Or (Setting.Series_OI = "Y" And modMDIStype(mTFind) = "L") Or (Setting.Series_OR = "Y" And modMDIStype(mTFind) = "D") Or (Setting.Series_SO = "Y" And modMDIStype(mTFind) = "V") Or (Setting.Series_PO = "Y" And modMDIStype(mTFind) = "X") Then
            Me.Enabled = False
            ' Closing ShadowForm3 and then showing it again reopens the shadow before it is lined
            ' up with MultiSeriesForm.
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = "transactionModify"
            MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = txtDateFrom
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
            Exit Sub
        End If
        ' Reached only when no series choice is needed for the current type.
        Fill("")
    End Sub

    Private Sub btnCancel_Click(eventSender As Object, eventArgs As EventArgs) Handles btnCancel.Click
        ' Re-enables and activates the main form before this form closes, so focus lands on its
        ' first button.
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared highlight for both buttons, matching the date boxes' focus colours.
    ''' </summary>
    Private Sub btnAccept_Enter(sender As Object, e As EventArgs) Handles btnAccept.Enter, btnCancel.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Green
    End Sub

    Private Sub btnAccept_Leave(sender As Object, e As EventArgs) Handles btnAccept.Leave, btnCancel.Leave
        sender.ForeColor = Color.Navy
        sender.BackColor = Color.WhiteSmoke
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        ' Reads the voucher from the current row and deletes it through bricksdetailform. The list
        ' is then reloaded from the database, so both the grid and the totals reflect the delete.
        If e.KeyCode = Keys.Delete AndAlso DGV.CurrentRow IsNot Nothing Then
            reply = MsgBox("Delete Entry", MsgBoxStyle.YesNo)
            If reply = vbYes Then
                voucherno = DGV("voucher", DGV.CurrentRow.Index).Value
                bricksdetailform.delete_oldBricksDetail(voucherno)

                load_transactionList()

            Else
                DGV.Focus()
            End If
        End If
        If e.KeyCode = Keys.Escape Then

            ' Unlike btnCancel, this closes the form first and restores the main form afterwards.
            Me.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()

        End If
        ' meLoadAs is set before Show, and the voucher is loaded after it. This form stays
        ' disabled while the voucher is being modified.
        If e.KeyCode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing Then

            voucherno = Me.DGV("voucher", DGV.CurrentRow.Index).Value
            modifyBricksvoucher = Me.DGV("voucher", DGV.CurrentRow.Index).Value
            bricksdetailform.meLoadAs = "modify"
            bricksdetailform.Show()
            bricksdetailform.modifyBricksDetail(modifyBricksvoucher)
            Me.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Places panelShadow 15 pixels right of and below the named panel, at the same size, and
    ''' brings the panel to the front. "filter", "menu", "label", "multiPrint" and any unknown name
    ''' change nothing.
    ''' </summary>
    Sub shado(ByRef frm As String)
        If frm = "selectperiod" Then
            panelShadow.Visible = True
            panelShadow.Width = panelSelectperiod.Width
            panelShadow.Height = panelSelectperiod.Height
            panelShadow.Left = panelSelectperiod.Left + 15
            panelShadow.Top = panelSelectperiod.Top + 15
            panelSelectperiod.BringToFront()
        ElseIf frm = "filter" Or frm = "menu" Then


        ElseIf frm = "wait" Then
            panelWait.Visible = True
            panelShadow.Visible = True
            panelShadow.Width = panelWait.Width
            panelShadow.Height = panelWait.Height
            panelShadow.Left = panelWait.Left + 15
            panelShadow.Top = panelWait.Top + 15
            panelWait.BringToFront()
            ' The refresh paints the wait panel at once, before the caller starts its work.
            Me.Refresh()
        ElseIf frm = "label" Then


        ElseIf frm = "multiPrint" Then


        End If
    End Sub

    ''' <summary>
    ''' Shows pleasewaitform over WaitShadow with an export message and runs ReportExport("excel")
    ''' while the message is on screen. It then closes both windows and gives focus back to the
    ''' grid.
    ''' </summary>
    Private Sub pbExcel_Click(sender As Object, e As EventArgs) Handles pbExcel.Click
        Me.Focus()
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Data"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()
        ReportExport("excel")
        Me.Enabled = False
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Focus()
        Me.Enabled = True
        DGV.Focus()

    End Sub

End Class
