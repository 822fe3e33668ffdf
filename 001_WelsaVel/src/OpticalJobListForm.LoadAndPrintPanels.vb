' Runs the job list form's print and report panels: job card printing and preview, label printing
' and preview, the print menu, and keyboard navigation through the report filter panel. Clicking
' the print or report picture box disables the grid and opens a panel through shado. Key handlers
' then move focus field by field, and several fields pass a comma-separated list of choices to
' ChangeTextForAll. The print and preview buttons fill the shared vouchernoString, challanString,
' PageNo and label counters from grid rows just before calling format_PrintJobCard or
' format_Label. Each cancel path hides the panel and shadow and re-enables the grid.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports WelsaVel.setupmodule

Partial Public Class OpticalJobListForm
    Inherits Form


    ''' <summary>
    ''' When no row is ticked, the current row is printed txtJobPrintCopies times; otherwise every
    ''' row is printed when txtJobPrint is ALL, or only ticked rows when it is SELECTED. For
    ''' example, 2 copies with two ticked rows in SELECTED mode gives 4 Print calls and 4 background
    ''' workers.
    ''' </summary>
    Private Sub btnJobCardPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnJobCardPrint.Click

        ' Disabling the form stops a second click from starting another print run while this one
        ' is running; the Finally block re-enables it even after an error.
        Me.Enabled = False

        Try
        PageNo = 1
        ' A selected row is required even when ticked rows decide what gets printed.
        If DGV.SelectedRows.Count > 0 Then
            Dim chk As Boolean = False
            ' Any single ticked row switches to the multi-row branch below.
            For Each dr As DataGridViewRow In DGV.Rows
                If dr.Cells("colCheck").Value = True Then
                    chk = True
                End If
            Next
            If chk = False Then
                ' Val returns 0 for empty or non-numeric text, so the loop body never runs and
                ' nothing is printed.
                For k As Integer = 1 To Val(txtJobPrintCopies.Text)
                    vouchernoString = Trim(DGV.Item("voucher", DGV.CurrentRow.Index).Value) & ""
                    ' The challan is wrapped in single quotes in the same form as the quoted lists
                    ' the label buttons build.
                    challanString = "'" & DGV.Item("challan", DGV.CurrentRow.Index).Value & "'"
                    ' A blank voucher skips both the print and the update for that copy.
                    If vouchernoString <> String.Empty Then

                        ' A fresh document is built for every copy and assigned to
                        ' jobPrintDocument before Print is called.
                        jobPrintDocument = format_PrintJobCard(vouchernoString, challanString, txtFormatNameJOB.Text, 0)
                        jobPrintDocument.Print()
                        ' Each printed copy starts its own BackgroundWorker that runs
                        ' MainMdi.bgWorkPrintUpdate_DoWork with the voucher number; the worker is
                        ' not awaited, so printing continues at once.
                        Dim argPRINTUPDATE As New ArgumentPrintUpdateVoucher
                        argPRINTUPDATE._Voucher = Val(DGV.Item("voucher", DGV.CurrentRow.Index).Value & String.Empty)
                        Dim bgWorker As New BackgroundWorker
                        AddHandler bgWorker.DoWork, AddressOf MainMdi.bgWorkPrintUpdate_DoWork
                        bgWorker.RunWorkerAsync(argPRINTUPDATE)
                    End If
                Next
            Else
                For Each dr As DataGridViewRow In DGV.Rows
                    ' With VB's non-short-circuit And/Or, both conditions are always evaluated; if
                    ' txtJobPrint holds neither ALL nor SELECTED, this branch prints nothing.
                    If (dr.Cells("colCheck").Value = True And txtJobPrint.Text = "SELECTED") Or (txtJobPrint.Text = "ALL") Then

                        For k As Integer = 1 To Val(txtJobPrintCopies.Text)
                            vouchernoString = Trim(dr.Cells("voucher").Value) & ""
                            challanString = "'" & dr.Cells("challan").Value & "'"
                            If vouchernoString <> String.Empty Then
                                jobPrintDocument = format_PrintJobCard(vouchernoString, challanString, txtFormatNameJOB.Text, 0)
                                jobPrintDocument.Print()
                                Dim argPRINTUPDATE As New ArgumentPrintUpdateVoucher
                                argPRINTUPDATE._Voucher = Val(dr.Cells("voucher").Value & String.Empty)
                                Dim bgWorker As New BackgroundWorker
                                AddHandler bgWorker.DoWork, AddressOf MainMdi.bgWorkPrintUpdate_DoWork
                                bgWorker.RunWorkerAsync(argPRINTUPDATE)
                            End If
                        Next
                    End If

                Next
            End If
        Else
            MsgBox("Plese select any record from list")
        End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Me.Enabled = True
        End Try
        ' This runs after the Finally block, so the form is enabled again before the grid takes
        ' focus.
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' Previews only the current row and ignores ticked rows. The preview form is shown before its
    ''' document is assigned. The job format name is passed only when Setting.AskJobFormat is "Y";
    ''' otherwise an empty name is passed.
    ''' </summary>
    Private Sub btnJobCardView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJobCardView.Click
        PageNo = 1
        If DGV.SelectedRows.Count > 0 Then

            vouchernoString = Trim(DGV.Item("voucher", DGV.CurrentRow.Index).Value) & ""
            challanString = "'" & DGV.Item("challan", DGV.CurrentRow.Index).Value & "'"
            ' These tell the preview form which form and control it was opened from.
            PrintPriviewForm.totalPage = 1
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = btnJobCardView
            PrintPriviewForm.Show()
            PrintPriviewForm.PrintPreviewControl1.Document = format_PrintJobCard(vouchernoString, challanString, IIf(Setting.AskJobFormat = "Y", txtFormatNameJOB.Text, ""), 0)
        Else
            MsgBox("Plese select any record from list")

        End If
    End Sub

    ''' <summary>
    ''' Reverses what pbPrint_Click and the job panel set up: hides the panel and shadow, then
    ''' re-enables the grid.
    ''' </summary>
    Private Sub btnJobCardCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJobCardCancel.Click
        panelJobPrint.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' Sizes the form from mainwidth and mainheight2 at the top-left corner and copies the menu
    ''' colours into the colorMybase fields. txtReport_Enter reads colorMybaseSelectedBack from
    ''' these later. The form then runs unloadframe, align_Modify and DGV_Fill.
    ''' </summary>
    Private Sub OpticalJobListForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        Try

            Me.Width = mainwidth
            Me.Height = mainheight2 - 1
            Me.Left = 0
            Me.Top = 0

            lblTitle.Left = 0
            lblTitle.Top = 0
            lblTitle.Width = Me.Width

            Load_Color_From_ColorMenu(ColorMenu.Window1)
            colorMybaseBack = ColorFormBack
            colorMybaseFore = ColorTextFore
            colorMybaseSelectedBack = ColorSelectedBack
            colorMybaseSelectedFore = ColorSelectedFore

            ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

            Me.BackColor = colorMybaseBack


            ' The wait panel is centred horizontally, so a 1000-wide form and a 400-wide panel
            ' give Left = 300.
            panelWait.Left = (Me.Width - panelWait.Width) / 2
            panelWait.Top = 100
            panelWait.Visible = False

            Job_NameIndex = 0
            unloadframe()
            align_Modify()
            DGV_Fill()
            DGV.Focus()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    'for Print Menu
    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        DGV.Enabled = False
        Call shado("printMenu")
        btnMenuLabel.Focus()
    End Sub

    Private Sub pbReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbReport.Click
        DGV.Enabled = False
        ' The report panel is centred and then raised by panelModTop.Top; a form height of 700, a
        ' panel height of 300 and panelModTop.Top of 50 give Top = 150.
        panelControlReport.Left = (Me.Width - panelControlReport.Width) / 2
        panelControlReport.Top = (Me.Height - panelControlReport.Height) / 2 - panelModTop.Top
        panelControlReport.Visible = True
        Call shado("report")
        txtDateFrom.Focus()
    End Sub

    Private Sub btnMenuLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenuLabel.Click
        ' The menu and shadow are hidden before shado opens the label panel, and the grid stays
        ' disabled.
        panelMenuPrint.Visible = False
        panelShadow.Visible = False
        Call shado("label")
        txtLabelPrint.Focus()
    End Sub

    Private Sub btnMenuJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenuJob.Click
        panelMenuPrint.Visible = False
        panelShadow.Visible = False
        Call shado("job")
        txtJobPrint.Focus()
    End Sub

    Private Sub btnMenuCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenuCancel.Click
        panelShadow.Visible = False
        panelMenuPrint.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub
    'for Label Print
    Private Sub txtLabelAll_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLabelNo.Enter, txtLabelPrint.Enter, txtLabelFormat.Enter, txtLabelDatePrint.Enter, txtLabelRemark.Enter
        ' The sender is late-bound as Object so one handler can serve all five label text boxes.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtLabelAll_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLabelNo.Leave, txtLabelPrint.Leave, txtLabelFormat.Leave, txtLabelDatePrint.Leave, txtLabelRemark.Leave
        sender.BackColor = Color.Linen
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Escape cancels through the same handler as the Cancel button. Enter sends Tab to move
    ''' forward, and Up sends Shift+Tab only when the box is not first in tab order.
    ''' </summary>
    Private Sub txtLabelAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLabelNo.KeyDown, txtLabelPrint.KeyDown, txtLabelFormat.KeyDown, txtLabelDatePrint.KeyDown, txtLabelRemark.KeyDown
        If e.KeyCode = Keys.Escape Then
            Call btnLabelCancel_Click(btnLabelCancel, New System.EventArgs())
        ElseIf e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    Private Sub txtPrint_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLabelPrint.KeyPress
        ' The typed character's code is passed together with the allowed choices ALL and SELECTED.
        Call ChangeTextForAll(Me, Asc(e.KeyChar), txtLabelPrint, "ALL,SELECTED")
    End Sub

    Private Sub txtFormat_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLabelFormat.KeyPress
        ' "Not Found" in myFormatName means there is no list of format names to cycle through.
        If myFormatName <> "Not Found" Then
            Call ChangeTextForAll(Me, Asc(e.KeyChar), txtLabelFormat, myFormatName)
        End If
        ' Character code 6 is what Ctrl+F produces in KeyPress. The format editor opens only when
        ' currentuserNAMEformatPASS equals the current user name followed by "Pass".
        If Asc(e.KeyChar) = 6 And currentuserNAMEformatPASS = currentuserNAME + "Pass" Then
            Dim con As New OleDbConnection
            con.ConnectionString = connectionString
            con.Open()
            Dim modb As String
            ' OleDb binds parameters by position, so the single ? receives the trimmed format name
            ' no matter what name the parameter is given below.
            modb = "select * from mdoc where frmtype = 'LABEL FOR ITEMS' and frmname = ? and frmhead = 'SETTING' order by sno"
            Dim ad As New OleDbDataAdapter(modb, con)
            ad.SelectCommand.Parameters.AddWithValue("@frmname", Trim(txtLabelFormat.Text))
            Dim ds As New DataSet
            ' The Finally block closes the connection even if Fill throws; the exception then
            ' leaves this handler, because nothing here catches it.
            Try
                ad.Fill(ds, "mdoc")
            Finally
                con.Close()
            End Try
            ' When no SETTING row matches, FormatName and the related variables keep their earlier
            ' values, and the editor opens with that earlier name.
            If ds.Tables("mdoc").Rows.Count > 0 Then

                fType = ds.Tables("mdoc").Rows.Item(0)("frmtype").ToString
                fName = ds.Tables("mdoc").Rows.Item(0)("frmname").ToString
                FormatName = fName
                formatTyp = fType
                FormatDetail = ds.Tables("mdoc").Rows.Item(0)("details").ToString
            End If
            ' The shadow form is closed and reshown behind the editor. This form stays disabled
            ' while CREATEFORMATform is open, and meCallFrom records which form opened it.
            ShadowForm.Close()
            ShadowForm.Show()
            CREATEFORMATform.meCallFrom = Me
            ShadowForm.ShadoAlign(CREATEFORMATform)
            CREATEFORMATform.lblName.Text = FormatName
            CREATEFORMATform.DirectCall()
            Me.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Only ticked rows are used here; txtLabelPrint is not read. The lists start with the
    ''' placeholders "0" and "'0'" so every ticked row can simply be appended after a comma. For
    ''' example, ticked vouchers 12 and 15 with challans A and B give "0,12,15" and "'0','A','B'".
    ''' </summary>
    Private Sub butLabelPriview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btNLabelPriview.Click
        PageNo = 1
        If DGV.SelectedRows.Count > 0 Then
            LabelNo = 1
            PageNo = 1
            rowno = 0
            QT = 0
            ' This is the label position to start from; empty text gives 0.
            LabelFrom_No = Val(txtLabelNo.Text)
            vouchernoString = "0"
            challanString = "'0'"
            noOfPage = 0
            For Each dr As DataGridViewRow In DGV.Rows
                If dr.Cells("colCheck").Value = True Then
                    vouchernoString = vouchernoString & "," & dr.Cells("voucher").Value
                    challanString = challanString & ",'" & dr.Cells("challan").Value & "'"

                End If
            Next
            ' A list still equal to "0" means no row was ticked, so focus stays on the button.
            If vouchernoString <> "0" Then


                format_Label(vouchernoString, challanString, LabelFrom_No, txtLabelFormat.Text, "view")

            Else
                btNLabelPriview.Focus()

            End If

        Else
            MsgBox("Plese select any record from list")

        End If

    End Sub

    ''' <summary>
    ''' Same list building as the preview, but format_Label gets "print" instead of "view".
    ''' </summary>
    Private Sub btnLabelPrintAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelPrint.Click
        PageNo = 1
        If DGV.SelectedRows.Count > 0 Then
            LabelNo = 1
            PageNo = 1
            rowno = 0
            QT = 0
            Dim strl As String
            ' Val returns a number, so strl holds at least "0" and the length test below is true
            ' even when the box is empty.
            strl = Val(txtLabelNo.Text)
            If strl.ToString.Length > 0 Then
                LabelFrom_No = Val(strl)
                vouchernoString = "0"
                challanString = "'0'"
                noOfPage = 0
                For Each dr As DataGridViewRow In DGV.Rows
                    If dr.Cells("colCheck").Value = True Then
                        vouchernoString = vouchernoString & "," & dr.Cells("voucher").Value
                        challanString = challanString & ",'" & dr.Cells("challan").Value & "'"

                    End If
                Next
                If vouchernoString <> "0" Then
                    format_Label(vouchernoString, challanString, LabelFrom_No, txtLabelFormat.Text, "print")
                Else
                    btnLabelPrint.Focus()

                End If
            End If
        Else
            MsgBox("Plese select any record from list")
        End If
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' Called directly by Escape in the label boxes as well as by its button.
    ''' </summary>
    Private Sub btnLabelCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabelCancel.Click
        panelShadow.Visible = False
        panelLabelSetting.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' Sending Home puts the caret at the start of the field on entry.
    ''' </summary>
    Private Sub txtReport_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSalesMan.Enter, txtCashCreditReport.Enter, txtPartyReport.Enter, txtCityReport.Enter, txtItemsReport.Enter, txtNumberFrom.Enter, txtNumberTo.Enter, txtDateFrom.Enter, txtDateTo.Enter, txtFormatReport.Enter, txtOrderReport.Enter, txtTotalReport.Enter

        sender.backColor = colorMybaseSelectedBack
        sender.forecolor = Color.White
        SendKeys.Send("{Home}")
    End Sub
    ''' <summary>
    ''' The two date boxes are left out here because their own Leave handlers check the date first.
    ''' </summary>
    Private Sub txtReport_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSalesMan.Leave, txtCashCreditReport.Leave, txtPartyReport.Leave, txtCityReport.Leave, txtItemsReport.Leave, txtNumberFrom.Leave, txtNumberTo.Leave, txtFormatReport.Leave, txtOrderReport.Leave, txtTotalReport.Leave

        sender.backColor = Color.Peru
        sender.forecolor = Color.Navy
    End Sub
    Private Sub txtDateFrom_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Leave
        ' An invalid date is replaced by the other date box's value and focus is kept here. For
        ' example, typing "31/02" into From copies the To date into it.
        If IsDate(txtDateFrom.Text) = False Then
            txtDateFrom.Text = txtDateTo.Text
            txtDateFrom.Focus()
        Else
            sender.backColor = Color.Peru
            sender.forecolor = Color.Navy
        End If
    End Sub

    Private Sub txtDateTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateTo.Leave
        If IsDate(txtDateTo.Text) = False Then
            txtDateTo.Text = txtDateFrom.Text
            txtDateTo.Focus()
        Else
            sender.backColor = Color.Peru
            sender.forecolor = Color.Navy
        End If
    End Sub

    ''' <summary>
    ''' Escape closes the report panel and re-enables the grid and the label panel. PageDown runs
    ''' the report preview from any field.
    ''' </summary>
    Private Sub txtREPORT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSalesMan.KeyDown, txtCashCreditReport.KeyDown, txtPartyReport.KeyDown, txtCityReport.KeyDown, txtItemsReport.KeyDown, txtNumberFrom.KeyDown, txtNumberTo.KeyDown, txtDateFrom.KeyDown, txtDateTo.KeyDown, txtFormatReport.KeyDown, txtOrderReport.KeyDown, txtTotalReport.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelControlReport.Visible = False
            panelShadow.Visible = False
            panelLabelSetting.Enabled = True
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.PageDown Then
            btnPreviewReport_Click(btnPreviewReport, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Key code 13 is Enter; this handler runs alongside the shared report KeyDown handler for the
    ''' same box.
    ''' </summary>
    Private Sub txtDateFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = 13 Then
            txtDateTo.Focus()
        End If
    End Sub

    Private Sub txtDateTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = 13 Then
            txtNumberFrom.Focus()
        End If
    End Sub
    Private Sub txtNumberFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumberFrom.KeyDown
        If e.KeyCode = 13 Then
            ' An empty start number skips the end number and goes straight to the party filter.
            If txtNumberFrom.Text.ToString.Length > 0 Then
                txtNumberTo.Focus()
            Else
                txtPartyReport.Focus()
            End If

        End If
    End Sub

    Private Sub txtNumberTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumberTo.KeyDown
        If e.KeyCode = 13 Then
            txtPartyReport.Focus()
        End If

    End Sub

    Private Sub txtPartyReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPartyReport.KeyDown
        ' Unlike the label handlers, the KeyCode is passed here rather than a character code.
        Dim keyCode As Integer = e.KeyCode
        Call ChangeTextForAll(Me, keyCode, txtPartyReport, "All,Selected")
        If keyCode = Keys.Enter Then
            If txtPartyReport.Text = "Selected" Then
                ' The ledger picker is loaded with "C6" when Setting.Realcust is "Y", and with
                ' "All" otherwise.
                If Setting.Realcust = "Y" Then
                    real = "C6"
                Else
                    real = "All"
                End If
                ShadowForm.Close()
                ShadowForm.Show()
                ' Each opening puts a new ledgerform in the next newLedgerForm slot. The picker
                ' then receives focus, and meFocusTo sends focus to the city filter once it
                ' closes.
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "multiselect"
                newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString()
                newLedgerForm(ledIndex).meFocusTo = txtCityReport
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                Me.Enabled = False
            Else
                txtCityReport.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike the ledger picker, the single StationForm instance is reused each time, shown over
    ''' ShadowForm3, with focus then going to the items filter.
    ''' </summary>
    Private Sub txtCityReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCityReport.KeyDown
        Dim keyCode As Integer = e.KeyCode
        Call ChangeTextForAll(Me, keyCode, txtCityReport, "All,Selected")
        If keyCode = Keys.Enter Then
            If txtCityReport.Text = "Selected" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                StationForm.meLoadAs = "multiselect"
                StationForm.meLoadFrom = Me.Name.ToString()
                StationForm.meFocusTo = txtItemsReport
                ShadowForm3.ShadoAlign(StationForm)
                StationForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtItemsReport.Focus()
            End If
        End If
    End Sub

    Private Sub txtItemReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemsReport.KeyDown
        Dim keycode As Integer = e.KeyCode
        Call ChangeTextForAll(Me, keycode, txtItemsReport, "No,Yes")
        ' Enter continues the chain items, cash/credit, order, total, format.
        If keycode = 13 Then
            txtCashCreditReport.Focus()
        End If
    End Sub

    Private Sub txtCashCreditReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCashCreditReport.KeyDown
        Dim keycode As Integer = e.KeyCode
        Call ChangeTextForAll(Me, keycode, txtCashCreditReport, "Both,Cash,Credit")
        If keycode = 13 Then
            txtOrderReport.Focus()
        End If
    End Sub

    Private Sub txtOrderReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOrderReport.KeyDown
        Dim keycode As Integer = e.KeyCode
        Call ChangeTextForAll(Me, keycode, txtOrderReport, "Date,Party,Station,Status")
        If keycode = 13 Then
            txtTotalReport.Focus()
        End If
    End Sub

    Private Sub txtTotalReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTotalReport.KeyDown
        Dim keycode As Integer = e.KeyCode
        Call ChangeTextForAll(Me, keycode, txtTotalReport, "No,Yes")
        If keycode = 13 Then
            txtFormatReport.Focus()
        End If
    End Sub


End Class
