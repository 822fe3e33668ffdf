' Builds a month-by-month debit, credit and balance chart for one party's financial year, and runs
' the keyboard-driven print options panel. DesignChart first creates one zeroed row per month. It
' then overlays monthly debit and credit sums from the vouchers table, carries a running balance
' forward from the opening balance, and plots three series. pbPrint_Click opens the print panel
' and disables panelLeft, panelButton and DGV. Each option box offers its choices through
' ChangeTextForAll and moves focus on Enter. View, Print and Export hide the panel, show a wait
' overlay and call Report_DateWise with "view", "print" or "excel" before re-enabling the
' controls; Export does so only when ExcelReturnStatus is True.
Partial Class singleledgerform
    Inherits System.Windows.Forms.Form

    Public Sub DesignChart()


        Try
            Dim DtGraph As DataTable = New DataTable

            ' DateDiff by month counts month boundaries crossed, not whole months: 1 April 2023 to
            ' 31 March 2024 gives 11.
            Dim Cnt As Integer = DateDiff(DateInterval.Month, financialyearfrom, financialyearto)
            Dim mymonth As Integer
            Dim myyear As Integer
            Dim Bal As Double


            DtGraph = New DataTable

            DtGraph.Columns.Add("mth")
            DtGraph.Columns.Add("yar")
            DtGraph.Columns.Add("cash")
            DtGraph.Columns.Add("credit")
            DtGraph.Columns.Add("bal")

            mymonth = Month(financialyearfrom)
            myyear = Year(financialyearfrom)

            ' The loop variable only fixes the count, giving Cnt + 1 rows. In the example it runs
            ' from 15 down to 4, making 12 rows for April 2023 through March 2024.
            For x = Cnt + Month(financialyearfrom) To Month(financialyearfrom) Step -1
                DtGraph.Rows.Add() : With DtGraph.Rows(DtGraph.Rows.Count - 1)
                    ' Rolls month 13 over to January of the next year, so a year that starts
                    ' mid-calendar still gets consecutive month and year pairs.
                    If mymonth = 13 Then
                        mymonth = 1
                        myyear = myyear + 1
                    End If
                    .Item("mth") = mymonth
                    .Item("yar") = myyear
                    .Item("cash") = 0
                    .Item("credit") = 0
                    .Item("bal") = 0
                    mymonth = mymonth + 1
                End With
            Next


            ' Clearing series and legends first stops repeated calls from stacking duplicate
            ' series and legend entries.
            Chart1.Series.Clear()
            Chart1.Legends.Clear()


            Dim scon As New OleDb.OleDbConnection

            scon.ConnectionString = connectionString
            scon.Open()
            Dim OkCommand As New OleDb.OleDbCommand
            OkCommand.Connection = scon
            ' Debit is summed as "cash" per calendar month for this party within the year. Rows
            ' with pdc set to 'Y' are excluded, null pdc is kept, and only rows with no5 = 0
            ' count. The rows come back ordered by year and then month, and the running balance
            ' below depends on that order.
            OkCommand.CommandText = "Select sum(debit) as cash,sum(credit) as credit,month(E_date) as mth,year(e_date) as yr from vouchers where pcode=? And e_Date>=? And e_Date<=?  And (pdc Is null Or pdc<>'Y') and no5=0 group by month(E_date),year(e_date) ORDER by year(e_date),month(e_date)"

            ' OleDb matches ? placeholders by position, not by name, so these three parameters
            ' must stay in the same order as the placeholders.
            OkCommand.Parameters.AddWithValue("@pcode", MyPartyCode)
            OkCommand.Parameters.AddWithValue("@fd", financialyearfrom)
            OkCommand.Parameters.AddWithValue("@td", financialyearto)
            Dim OkAdapter As New OleDb.OleDbDataAdapter(OkCommand)
            Dim OkDs As New DataSet
            ' The table name "mdis" is the one the balance loop reads from below.
            OkAdapter.Fill(OkDs, "mdis")
            scon.Close()

            Bal = 0

            'if system has opening balance in sundy accout
            If myOpType = "Cr" Then
                ' A credit opening balance counts as negative, so the balance is always debit
                ' minus credit. For example, an opening of 250000 Cr gives -250000.
                Bal = myOpening * -1
            Else
                Bal = myOpening
            End If

            ' Every month starts at the opening balance, scaled down by 100000. In the example
            ' that is -2.5, which stays in place for any month before the first month that has
            ' vouchers.
            For Each grw As DataRow In DtGraph.Rows
                grw.Item("bal") = Bal / 100000
            Next

            ' Months with no vouchers get no query row, so their debit and credit stay at 0.
            ' The running balance is carried forward into those months.
            For Each rw As DataRow In OkDs.Tables("mdis").Rows
                ' Val reads each summed field as a number. Because rows arrive in date order, Bal
                ' holds the closing balance of the month being processed.
                Bal = Bal + Val(rw.Item("cash")) - Val(rw.Item("credit"))
                ' The DtGraph columns were added without a type, so they are strings. The filter
                ' therefore compares the query's month and year as quoted text, for example
                ' mth='4' and yar='2023'.
                Dim ary As DataRow() = DtGraph.Select("mth='" & rw.Item("mth") & "' and yar='" & rw.Item("yr") & "'", "yar,mth")
                For Each mrw As DataRow In ary
                    ' A month whose debit sum is zero or negative is plotted as 0; the credit
                    ' check below does the same.
                    If rw.Item("cash") > 0 Then

                        mrw.Item("cash") = rw.Item("cash") / 100000
                    Else
                        mrw.Item("cash") = 0
                    End If

                    If rw.Item("credit") > 0 Then

                        mrw.Item("credit") = rw.Item("credit") / 100000
                    Else
                        mrw.Item("credit") = 0
                    End If

                    ' Writes this month's closing balance into this month and every later month,
                    ' so months without vouchers carry it forward. Later query rows then overwrite
                    ' again from their own month. For example, with an opening of 0, April debits
                    ' of 100000 make April to March show 1. June credits of 50000 then make June
                    ' to March show 0.5, while April and May stay at 1.
                    For i As Integer = DtGraph.Rows.IndexOf(mrw) To DtGraph.Rows.Count - 1
                        If Not Bal = 0 Then
                            DtGraph.Rows(i).Item("bal") = Bal / 100000
                        Else
                            DtGraph.Rows(i).Item("bal") = 0

                        End If
                    Next

                Next
            Next



            ' The chart area takes the form's background colour so it blends in.
            Chart1.ChartAreas(0).BackColor = Me.BackColor


            With Chart1.ChartAreas(0)
                .AxisX.Interval = 1
                .AxisX.Title = "Month"
                .AxisY.Title = "Units"
            End With

            Chart1.Legends.Add("Legend1")
            Chart1.Legends(0).Alignment = StringAlignment.Near


            ' The legend is built from custom items because the three series are hidden from it
            ' further down. These colours have to match the series colours set at the end of this
            ' method.
            Chart1.Legends("Legend1").CustomItems.Add(Color.Blue, "Debit")
            Chart1.Legends("Legend1").CustomItems.Add(Color.Green, "Credit")
            Chart1.Legends("Legend1").CustomItems.Add(Color.Red, "Balance")

            ' These titles replace "Month" and "Units" set just above, so these are the ones
            ' shown.
            Chart1.ChartAreas(0).AxisX.Title = "MONTH"
            Chart1.ChartAreas(0).AxisY.Title = "VALUE"


            Chart1.Series.Add("Debit")
            Chart1.Series.Add("Credit")
            Chart1.Series.Add("Balance")


            ' Cntr is the 1-based X value. Each series gets exactly one point per row, so
            ' Points(Cntr - 1) is always the point just added.
            Dim Cntr As Integer = 1
            For Each dr As DataRow In DtGraph.Rows
                ' The axis label is the first three characters of MonthName for the row's month
                ' number.
                Dim mymth As String = Mid(MonthName(dr.Item("mth")), 1, 3)

                ' Both branches add a point, which keeps the three series' point indices aligned
                ' with Cntr.
                If dr.Item("cash") <> 0 Then 'for Debit Graph
                    Chart1.Series(0).Points.AddXY(Cntr, dr.Item("cash"))
                    Chart1.Series(0).Points(Cntr - 1).AxisLabel = mymth
                Else
                    Chart1.Series(0).Points.AddXY(Cntr, 0)
                    Chart1.Series(0).Points(Cntr - 1).AxisLabel = mymth

                End If


                If dr.Item("credit") <> 0 Then 'for credit Graph
                    Chart1.Series(1).Points.AddXY(Cntr, dr.Item("credit"))
                    Chart1.Series(1).Points(Cntr - 1).AxisLabel = mymth

                Else
                    Chart1.Series(1).Points.AddXY(Cntr, 0)
                    Chart1.Series(1).Points(Cntr - 1).AxisLabel = mymth

                End If

                If dr.Item("bal") <> 0 Then 'for Balance Graph
                    Chart1.Series(2).Points.AddXY(Cntr, dr.Item("bal"))
                    Chart1.Series(2).Points(Cntr - 1).AxisLabel = mymth

                Else
                    Chart1.Series(2).Points.AddXY(Cntr, 0)
                    Chart1.Series(2).Points(Cntr - 1).AxisLabel = mymth

                End If

                ' Each series' point labels get that series' colour as background with white text.
                Chart1.Series(0).Points(Cntr - 1).LabelBackColor = Color.Blue 'Inside the chart debit values ke label backcolor bleu
                Chart1.Series(0).Points(Cntr - 1).LabelForeColor = Color.White

                Chart1.Series(1).Points(Cntr - 1).LabelBackColor = Color.Green
                Chart1.Series(1).Points(Cntr - 1).LabelForeColor = Color.White

                Chart1.Series(2).Points(Cntr - 1).LabelBackColor = Color.Red
                Chart1.Series(2).Points(Cntr - 1).LabelForeColor = Color.White

                Cntr = Cntr + 1
            Next

            Chart1.Series(0).IsVisibleInLegend = False
            Chart1.Series(1).IsVisibleInLegend = False
            Chart1.Series(2).IsVisibleInLegend = False

            Chart1.Series(0).Color = System.Drawing.Color.Blue
            Chart1.Series(1).Color = System.Drawing.Color.Green
            Chart1.Series(2).Color = System.Drawing.Color.Red


        Catch ex As Exception
            ' Any failure, in the database query or in the plotting, shows the full exception
            ' text. The chart may be left partly built.
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub cmbGraphStyle_TextChanged(sender As Object, e As EventArgs) Handles cmbGraphStyle.TextChanged
        ' Exactly "2D" switches 3D off; any other text switches it on. Focus then goes back to the
        ' grid.
        If cmbGraphStyle.Text = "2D" Then
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
            DGV.Focus()

        Else
            Chart1.ChartAreas(0).Area3DStyle.Enable3D = True
            DGV.Focus()

        End If

    End Sub

    Private Sub tabParty_Enter(sender As Object, e As EventArgs)
        DGV.Focus()
        ' The graph-style box is shown only while the graph tab is active.
        cmbGraphStyle.Visible = False
    End Sub

    Private Sub tabGraph_Enter(sender As Object, e As EventArgs)
        ' The style box appears only when myPosFilt is empty; otherwise this handler does nothing.
        If myPosFilt = String.Empty Then
            DGV.Focus()
            cmbGraphStyle.Visible = True
        End If

    End Sub

    Private Sub tabDebit_Enter(sender As Object, e As EventArgs)
        DGV.Focus()
        cmbGraphStyle.Visible = False
    End Sub

    Private Sub pbReturn_Click(sender As Object, e As EventArgs) Handles pbReturn.Click
        ' Simulates an Escape key press rather than closing directly, so the form's own Escape
        ' handling decides what happens.
        SendKeys.Send("{Esc}")
    End Sub

    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click
        ' Disabling the side panel, button panel and grid keeps input inside the print panel.
        ' Cancel, Escape, View and Print enable them again.
        panelLeft.Enabled = False : panelButton.Enabled = False : DGV.Enabled = False
        Shadow("print")
        txtPage.Focus()
    End Sub

    Private Sub btnCancel_Enter(sender As Object, e As EventArgs) Handles btnPrnt.Enter, BtnExport.Enter, btnCancel.Enter, btnView.Enter
        ' sender is used late-bound, so any of the four buttons gets the same highlight. Only the
        ' print button shows the two-copies hint.
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
        If sender.Name = "btnPrnt" Then
            LblMessage.Text = "Press 2 for 2 Copies"
        Else
            LblMessage.Text = ""
        End If
    End Sub

    Private Sub btnCancel_Leave(sender As Object, e As EventArgs) Handles btnPrnt.Leave, BtnExport.Leave, btnCancel.Leave, btnView.Leave
        sender.BackColor = Color.White : sender.ForeColor = Color.Black
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Hides the print panel and its shadow and gives control back to the panels and grid, the
        ' same way Escape does in the option boxes.
        panelPrintControl.Visible = False : panelPrintShadow.Visible = False : panelLeft.Enabled = True : panelButton.Enabled = True : DGV.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        Dim PD As New Printing.PrintDocument


        panelPrintControl.Visible = False : panelPrintShadow.Visible = False
        ' The refreshes repaint the form with the panel already hidden, and show the wait overlay,
        ' before the report work starts.
        Me.Focus() : Me.Refresh()
        WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform) : WaitShadow.Refresh()
        Me.Refresh()


        'showing and updating the form to avoid conflict


        pleasewaitform.lblMsg1.Text = "Generating Report" : pleasewaitform.Refresh()
        ' "view" tells Report_DateWise which output to produce; Print and Export pass "print" and
        ' "excel".
        Report_DateWise("view")
        pleasewaitform.Close()
        WaitShadow.Close()

        panelLeft.Enabled = True : panelButton.Enabled = True : DGV.Enabled = True
        DGV.Focus()
        ' Val turns non-numeric margin text into 0 before it is stored.
        PrintSetup.PrinterLeftMargin_SmallLedger = Val(txtLeftMargin.Text)


    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrnt.Click
        Dim PD As New Printing.PrintDocument

        panelPrintControl.Visible = False : panelPrintShadow.Visible = False : Me.Focus() : Me.Refresh()
        WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform) : WaitShadow.Refresh()
        Me.Refresh()


        'showing and updating the form to avoid conflict


        pleasewaitform.lblMsg1.Text = "Generating Report" : pleasewaitform.Refresh()
        Report_DateWise("print")

        ' Me.Enabled is set back to True here even though this path did not disable the form.
        pleasewaitform.Close() : WaitShadow.Close() : Me.Focus() : Me.Enabled = True

        panelLeft.Enabled = True : panelButton.Enabled = True : DGV.Enabled = True : DGV.Focus()
        PrintSetup.PrinterLeftMargin_SmallLedger = Val(txtLeftMargin.Text)

    End Sub

    Private Sub BtnExport_Click(sender As Object, e As EventArgs) Handles BtnExport.Click
        ' Export disables the whole form, not just the panels, while the spreadsheet is generated.
        Me.Enabled = False
        Dim PD As New Printing.PrintDocument
        panelPrintControl.Visible = False : panelPrintShadow.Visible = False : Me.Focus() : Me.Refresh()
        WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform) : WaitShadow.Refresh()
        Me.Refresh() : pleasewaitform.lblMsg1.Text = "Generating Report" : pleasewaitform.Refresh()
        Report_DateWise("excel")
        ' When ExcelReturnStatus is False, the wait form and overlay stay open and the form stays
        ' disabled after this handler returns.
        If ExcelReturnStatus = True Then
            pleasewaitform.Close() : WaitShadow.Close() : Me.Focus()
            Me.Enabled = True : panelLeft.Enabled = True : panelButton.Enabled = True : DGV.Enabled = True : DGV.Focus()
        End If
    End Sub
    Private Sub txtAll_Leave(sender As Object, e As EventArgs) Handles txtPage.Leave, txtPVch.Leave, txtStyle.Leave, txtPSno.Leave, txtPEno.Leave, txtPBno.Leave, txtStar.Leave, txtLeftMargin.Leave, TxtSlipNo.Leave, TxtOrderBy.Leave, TxtRemark.Leave, TxtReceipt.Leave
        ' Leaving a box restores its parent's background with blue text, undoing the highlight set
        ' on Enter.
        sender.BackColor = sender.Parent.BackColor
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtAll_Enter(sender As Object, e As EventArgs) Handles txtPage.Enter, txtPVch.Enter, txtStyle.Enter, txtPSno.Enter, txtPEno.Enter, txtPBno.Enter, txtStar.Enter, txtLeftMargin.Enter, TxtSlipNo.Enter, TxtOrderBy.Enter, TxtRemark.Enter, TxtReceipt.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub


    Private Sub txtAll_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPage.KeyDown, txtPVch.KeyDown, txtStyle.KeyDown, txtPSno.KeyDown, txtPEno.KeyDown, txtPBno.KeyDown, txtStar.KeyDown, txtLeftMargin.KeyDown, TxtSlipNo.KeyDown, TxtOrderBy.KeyDown, TxtRemark.KeyDown, TxtReceipt.KeyDown
        ' Escape in any option box closes the panel exactly like Cancel.
        If e.KeyCode = Keys.Escape Then
            panelPrintControl.Visible = False : panelPrintShadow.Visible = False : panelLeft.Enabled = True : panelButton.Enabled = True : DGV.Enabled = True : DGV.Focus()
            Exit Sub
        End If

        ' Up moves to the previous control with Shift+Tab unless the box is first in tab order.
        ' PageDown runs View from any box.
        If e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.PageDown Then
            btnView_Click(btnView, New System.EventArgs)
        End If
    End Sub

    Private Sub txtPage_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtPage.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Monthly and daily modes offer only "Full Page Ledger"; every other mode offers all nine
        ' layouts.
        If meDate_Month = "monthly" Or meDate_Month = "daily" Then
            ChangeTextForAll(Me, KeyAscii, txtPage, "Full Page Ledger")
        Else
            ChangeTextForAll(Me, KeyAscii, txtPage, "Full Page Ledger,Small Ledger,Detailed Letter,Detailed Statement,Balance Letter,Balance Statement,Bill of Ledger,Less Bill,Less Bill Small")
        End If
        If KeyAscii = 13 Then txtStyle.Focus()
        ' Every key is marked handled, so typed characters never reach the box directly. Its text
        ' changes only through what ChangeTextForAll does.
        KeyAscii = 0
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    Private Sub txtPage_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtPage.TextChanged

        ' Small Ledger restores the stored margin; every other layout resets the margin to 50.
        If txtPage.Text = "Small Ledger" Then


            txtLeftMargin.Text = PrinterLeftMargin_SmallLedger
        Else
            txtLeftMargin.Text = 50


        End If

        ' Bill of Ledger makes the panel 510 high and shows four extra fields, while other layouts
        ' use 371 and hide them. The panel is centred vertically with the shadow 15 below it: a
        ' form 700 high gives a top of (700 - 510) / 2 = 95 and a shadow top of 110.
        If txtPage.Text = "Bill of Ledger" Then
            panelPrintControl.Height = 510
            panelPrintShadow.Height = 510
            panelPrintControl.Top = (Me.Height - panelPrintControl.Height) / 2
            panelPrintShadow.Top = panelPrintControl.Top + 15

            Label47.Visible = True : TxtSlipNo.Visible = True
            Label48.Visible = True : TxtOrderBy.Visible = True
            Label1.Visible = True : TxtRemark.Visible = True
            LblReceipt.Visible = True : TxtReceipt.Visible = True
        Else
            panelPrintControl.Height = 371
            panelPrintShadow.Height = 371
            panelPrintControl.Top = (Me.Height - panelPrintControl.Height) / 2
            panelPrintShadow.Top = panelPrintControl.Top + 15

            Label47.Visible = False : TxtSlipNo.Visible = False
            Label48.Visible = False : TxtOrderBy.Visible = False
            Label1.Visible = False : TxtRemark.Visible = False
            LblReceipt.Visible = False : TxtReceipt.Visible = False
        End If
    End Sub

    Private Sub txtStyle_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtStyle.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtStyle, "Only Narration,Head + Narration")
        If KeyAscii = 13 Then txtPVch.Focus()

        KeyAscii = 0
        ' The key character is also replaced with Chr(0), in addition to being marked handled.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtPVch_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtPVch.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtPVch, "Yes,No")
        If KeyAscii = 13 Then txtPSno.Focus()
        KeyAscii = 0
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtPSno_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtPSno.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then txtPBno.Focus()

        ' Only digits (48 to 57), the decimal point (46) and backspace (8) get through. Enter (13)
        ' is blocked too, after it has already moved focus.
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 46 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtPBno_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtPBno.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then txtPEno.Focus()
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 46 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtPEno_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtPEno.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then txtStar.Focus()
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 46 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtStar_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtStar.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Unlike the other choice boxes, keys here are not marked handled.
        ChangeTextForAll(Me, KeyAscii, txtStar, "Yes,No")
        If KeyAscii = 13 Then
            txtLeftMargin.Focus()
        End If
    End Sub

    Private Sub txtLeftMargin_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtLeftMargin.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter goes to the slip-number box when it is visible, which only happens for Bill of
        ' Ledger, and otherwise to View.
        If KeyAscii = 13 Then
            If TxtSlipNo.Visible Then
                TxtSlipNo.Focus()
            Else
                btnView.Focus()
            End If
        End If
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 46 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub TxtSlipNo_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles TxtSlipNo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ChangeTextForAll(Me, KeyAscii, TxtSlipNo, "Yes,No")
        If KeyAscii = 13 Then
            ' The order box is visible under the same layout as the slip box, so Enter normally
            ' continues through the Bill of Ledger fields.
            If TxtOrderBy.Visible Then
                TxtOrderBy.Focus()

            Else
                btnView.Focus()
            End If
        End If
    End Sub

    Private Sub TxtOrderBy_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles TxtOrderBy.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Offers the four ordering choices; Enter then moves on to the remark box.
        ChangeTextForAll(Me, KeyAscii, TxtOrderBy, "Date,Date with Total,Vehicle,Vehicle with Total")

        If KeyAscii = 13 Then TxtRemark.Focus()
    End Sub

    Private Sub TxtRemark_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles TxtRemark.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' The remark box takes free text; only Enter is acted on, moving focus to the receipt box.
        If KeyAscii = 13 Then TxtReceipt.Focus()
    End Sub

    Private Sub TxtReceipt_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles TxtReceipt.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ChangeTextForAll(Me, KeyAscii, TxtReceipt, "Yes,No")

        ' Enter on the last Bill of Ledger field moves focus to View.
        If KeyAscii = 13 Then btnView.Focus()
    End Sub


    Private Sub cmbLedger_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter in the ledger combo jumps straight to View.
        If KeyAscii = 13 Then btnView.Focus()
    End Sub

End Class
