' Fills the detail panels of a voucher list form from whichever DGV row is current, and handles
' this form's buttons and grid events. GetBillDetail reads columns of the current DGV row and
' rebuilds DGV_TOTAL (amount rows), DGV_OTHER (dispatch details plus the form's cash and credit
' totals) and the party labels. The mouse-wheel handler moves the current row itself and then
' calls DGV_SelectionChanged. Accept either opens MultiSeriesForm over ShadowForm3, when the
' series setting for the current transaction type is on, or calls Fill(""). Cancel and Escape both
' decrement the shared counter mTFind before leaving the form.
Imports System.Data.SqlClient

Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every value comes from DGV.CurrentRow. If there is no current row, the first lookup throws
    ''' and the empty Catch leaves all panels as they were.
    ''' </summary>
    Public Sub GetBillDetail()
        ' dat1 is the voucher date and decides between GST and VAT captions, both in the totals
        ' grid and in the tax-number label.
        Dim dat1 As Date

        Try
            ' A cancelled voucher clears the grids and address labels and leaves, so only the
            ' cancel label is shown for it.
            If DGV.Item("canc", DGV.CurrentRow.Index).Value = "Y" Then
                lblCancel.Visible = True
                DGV_TOTAL.Rows.Clear()
                DGV_OTHER.Rows.Clear()
                lblAdd1.Text = ""
                lblAdd2.Text = ""
                lblAdd3.Text = ""
                lblContact.Text = ""
                lblPhone.Text = ""
                lblTin.Text = ""
                lblState.Text = ""
                Exit Sub
            End If

            ' meChallan chooses the chdate column over the date column as the voucher date.
            If meChallan = True Then
                dat1 = Convert.ToDateTime(DGV.Item("chdate", DGV.CurrentRow.Index).Value)
            Else
                dat1 = Convert.ToDateTime(DGV.Item("date", DGV.CurrentRow.Index).Value)
            End If

            ' DGV_TOTAL is rebuilt as seven rows in a fixed order: sub total, discount, tax, three
            ' other charges, round off. Each row is added and then filled through Rows.Count - 1.
            DGV_TOTAL.Rows.Clear()
            DGV_TOTAL.Rows.Add()
            With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
                .Cells("colTotHed").Value = "Sub Total"
                .Cells("colTotColon").Value = ":"
                ' Sub total is the sum of three amount columns. For example, amountt 100, amountp
                ' 50 and amounte 0 give 150, shown in currencyFormat.
                .Cells("colTotValue").Value = Format(Val(DGV.Item("amountt", DGV.CurrentRow.Index).Value) + Val(DGV.Item("amountp", DGV.CurrentRow.Index).Value) + Val(DGV.Item("amounte", DGV.CurrentRow.Index).Value), currencyFormat)
            End With


            DGV_TOTAL.Rows.Add()
            With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
                .Cells("colTotHed").Value = "Discount"
                .Cells("colTotColon").Value = ":"
                .Cells("colTotValue").Value = Format(Val(DGV.Item("discount", DGV.CurrentRow.Index).Value), currencyFormat)
            End With


            DGV_TOTAL.Rows.Add()
            With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)

                ' The caption is GST only when GstApply is "Y" and the voucher date is on or after
                ' GstApplyFromDate. A voucher dated one day before that date shows "VAT Total".
                If Setting.GstApply = "Y" And dat1 >= Convert.ToDateTime(Setting.GstApplyFromDate) Then
                    .Cells("colTotHed").Value = "GST Total"
                Else
                    .Cells("colTotHed").Value = "VAT Total"
                End If
                .Cells("colTotColon").Value = ":"
                .Cells("colTotValue").Value = Format(Val(DGV.Item("taxamo", DGV.CurrentRow.Index).Value), currencyFormat)

            End With


            DGV_TOTAL.Rows.Add()
            With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
                ' A nonzero othamt1 takes its caption from the ledger name for othcode1. A zero
                ' amount shows the placeholder caption and 0. The same pattern repeats for the
                ' second and third charges.
                If Val(DGV.Item("othamt1", DGV.CurrentRow.Index).Value) <> 0 Then
                    .Cells("colTotHed").Value = Get_LnameFrom_LedgerName(DGV.Item("othcode1", DGV.CurrentRow.Index).Value, "")
                Else
                    .Cells("colTotHed").Value = "Other +- 1"
                End If
                .Cells("colTotColon").Value = ":"
                .Cells("colTotValue").Value = Format(Val(DGV.Item("othamt1", DGV.CurrentRow.Index).Value), currencyFormat)
            End With


            DGV_TOTAL.Rows.Add()
            With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
                If Val(DGV.Item("othamt2", DGV.CurrentRow.Index).Value) <> 0 Then
                    .Cells("colTotHed").Value = Get_LnameFrom_LedgerName(DGV.Item("othcode2", DGV.CurrentRow.Index).Value, "")
                Else
                    .Cells("colTotHed").Value = "Other +- 2"
                End If
                .Cells("colTotColon").Value = ":"
                .Cells("colTotValue").Value = Format(Val(DGV.Item("othamt2", DGV.CurrentRow.Index).Value), currencyFormat)
            End With


            DGV_TOTAL.Rows.Add()
            With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
                If Val(DGV.Item("othamt3", DGV.CurrentRow.Index).Value) <> 0 Then
                    .Cells("colTotHed").Value = Get_LnameFrom_LedgerName(DGV.Item("othcode3", DGV.CurrentRow.Index).Value, "")
                Else
                    .Cells("colTotHed").Value = "Other +- 3"
                End If
                .Cells("colTotColon").Value = ":"
                .Cells("colTotValue").Value = Format(Val(DGV.Item("othamt3", DGV.CurrentRow.Index).Value), currencyFormat)
            End With


            DGV_TOTAL.Rows.Add()
            With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
                .Cells("colTotHed").Value = "Round Off"
                .Cells("colTotColon").Value = ":"
                .Cells("colTotValue").Value = Format(Val(DGV.Item("round", DGV.CurrentRow.Index).Value), currencyFormat)
            End With

            ' Text cells are joined with String.Empty before Trim, so a null cell shows as blank
            ' instead of failing.
            DGV_OTHER.Rows.Clear()
            DGV_OTHER.Rows.Add()

            With DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
                .Cells("colHed").Value = "Order By"
                .Cells("colColon").Value = ":"
                .Cells("colValue").Value = Trim(DGV.Item("book", DGV.CurrentRow.Index).Value & String.Empty)
            End With

            DGV_OTHER.Rows.Add()
            With DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
                .Cells("colHed").Value = "Order No."
                .Cells("colColon").Value = ":"
                .Cells("colValue").Value = Trim(DGV.Item("orn", DGV.CurrentRow.Index).Value & String.Empty)
            End With

            DGV_OTHER.Rows.Add()
            With DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
                .Cells("colHed").Value = "Transport"
                .Cells("colColon").Value = ":"
                .Cells("colValue").Value = Trim(DGV.Item("transport", DGV.CurrentRow.Index).Value & String.Empty)
            End With

            DGV_OTHER.Rows.Add()
            With DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
                .Cells("colHed").Value = "G.R.No."
                .Cells("colColon").Value = ":"
                .Cells("colValue").Value = Trim(DGV.Item("lrno", DGV.CurrentRow.Index).Value & String.Empty)
            End With


            DGV_OTHER.Rows.Add()
            With DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
                .Cells("colHed").Value = "Cases/Box"
                .Cells("colColon").Value = ":"
                .Cells("colValue").Value = Trim(DGV.Item("nocs", DGV.CurrentRow.Index).Value & String.Empty)
            End With

            DGV_OTHER.Rows.Add()
            With DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
                .Cells("colHed").Value = "Time"
                .Cells("colColon").Value = ":"
                .Cells("colValue").Value = Trim(DGV.Item("isuedate", DGV.CurrentRow.Index).Value & String.Empty)
            End With

            DGV_OTHER.Rows.Add()
            With DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
                .Cells("colHed").Value = "Total CASH"
                .Cells("colColon").Value = ":"
                ' totCashB and totCreditB are form-level values, not columns of the current row,
                ' so they do not change with the selection inside this method.
                .Cells("colValue").Value = Format(totCashB, currencyFormat)
                .DefaultCellStyle.ForeColor = Color.Green
            End With

            DGV_OTHER.Rows.Add()
            With DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
                .Cells("colHed").Value = "CREDIT"
                .Cells("colColon").Value = ":"
                .Cells("colValue").Value = Format(totCreditB, currencyFormat)
            End With

            ' Reaching this point means the voucher is not cancelled, so the cancel label shown
            ' for an earlier cancelled row is hidden again.
            lblCancel.Visible = False

            ' The first address line falls back to gene3 only when add1 is null and AskPatient is
            ' "Y"; otherwise it is blank.
            If IsDBNull(DGV.Item("add1", DGV.CurrentRow.Index).Value) = False Then
                lblAdd1.Text = Trim(DGV.Item("add1", DGV.CurrentRow.Index).Value)
            Else
                If IsDBNull(DGV.Item("gene3", DGV.CurrentRow.Index).Value) = False And Setting.AskPatient = "Y" Then
                    lblAdd1.Text = Trim(DGV.Item("gene3", DGV.CurrentRow.Index).Value)
                Else
                    lblAdd1.Text = ""
                End If
            End If

            If IsDBNull(DGV.Item("add2", DGV.CurrentRow.Index).Value) = False Then
                lblAdd2.Text = Trim(DGV.Item("add2", DGV.CurrentRow.Index).Value)
            Else
                lblAdd2.Text = ""
            End If

            ' add3 is appended straight after the add2 text, so lblAdd2 carries both parts. When
            ' add2 is null the label starts empty and holds only add3.
            If IsDBNull(DGV.Item("add3", DGV.CurrentRow.Index).Value) = False Then
                lblAdd2.Text = lblAdd2.Text + Trim(DGV.Item("add3", DGV.CurrentRow.Index).Value)
            End If

            If IsDBNull(DGV.Item("lcity", DGV.CurrentRow.Index).Value) = False Then
                lblAdd3.Text = Trim(DGV.Item("lcity", DGV.CurrentRow.Index).Value)
            Else
                lblAdd3.Text = ""
            End If

            If IsDBNull(DGV.Item("cont", DGV.CurrentRow.Index).Value) = False Then
                lblContact.Text = Trim(DGV.Item("cont", DGV.CurrentRow.Index).Value)
            Else
                lblContact.Text = ""
            End If

            ' A designation is added in parentheses after two spaces. Contact "X" with desi
            ' "Manager" gives "X  (Manager)", and a null contact gives "  (Manager)".
            If IsDBNull(DGV.Item("desi", DGV.CurrentRow.Index).Value) = False Then
                lblContact.Text = lblContact.Text + "  (" + Trim(DGV.Item("desi", DGV.CurrentRow.Index).Value) + ")"
            End If

            ' The phone label accumulates its parts: phone1 (or gene2 when AskPatient is "Y") plus
            ' a space, then phone2 tagged (O), phone3 tagged (R) and phone4 tagged (M). With only
            ' phone1 "p1" and phone4 "p4" it reads "p1 p4(M)".
            If IsDBNull(DGV.Item("phone1", DGV.CurrentRow.Index).Value) = False Then
                lblPhone.Text = Trim(DGV.Item("phone1", DGV.CurrentRow.Index).Value) + " "
            Else
                If IsDBNull(DGV.Item("gene2", DGV.CurrentRow.Index).Value) = False And Setting.AskPatient = "Y" Then
                    lblPhone.Text = Trim(DGV.Item("gene2", DGV.CurrentRow.Index).Value) + " "
                Else
                    lblPhone.Text = ""
                End If
            End If

            If IsDBNull(DGV.Item("phone2", DGV.CurrentRow.Index).Value) = False Then
                lblPhone.Text = lblPhone.Text + Trim(DGV.Item("phone2", DGV.CurrentRow.Index).Value) + "(O) "
            End If

            If IsDBNull(DGV.Item("phone3", DGV.CurrentRow.Index).Value) = False Then
                lblPhone.Text = lblPhone.Text + Trim(DGV.Item("phone3", DGV.CurrentRow.Index).Value) + "(R) "
            End If

            If IsDBNull(DGV.Item("phone4", DGV.CurrentRow.Index).Value) = False Then
                lblPhone.Text = lblPhone.Text + Trim(DGV.Item("phone4", DGV.CurrentRow.Index).Value) + "(M)"
            End If

            ' This uses the same GST test as the tax row, so the caption and number source always
            ' agree with the totals grid.
            If Setting.GstApply = "Y" And dat1 >= Convert.ToDateTime(Setting.GstApplyFromDate) Then
                If Trim(DGV.Item("gsthead", DGV.CurrentRow.Index).Value & String.Empty).Length = 0 Then
                    Label36.Text = "GSTIN   :"
                Else
                    ' The caption pads gsthead to eight characters and then adds a colon. "PAN"
                    ' becomes "PAN" plus five spaces plus ":". A head longer than eight characters
                    ' is shown whole, with the colon right after it, because the padding is
                    ' Space(0).
                    Label36.Text = Trim(DGV.Item("gsthead", DGV.CurrentRow.Index).Value & String.Empty) + Space(8 - Len(Mid(Trim(DGV.Item("gsthead", DGV.CurrentRow.Index).Value & String.Empty), 1, 8))) + ":"
                End If

                If IsDBNull(DGV.Item("gstno", DGV.CurrentRow.Index).Value) = False Then
                    lblTin.Text = Trim(DGV.Item("gstno", DGV.CurrentRow.Index).Value) + " "
                Else
                    lblTin.Text = ""
                End If
            Else
                ' Before GST applies, the fixed Tin caption and the tin column are used instead of
                ' gsthead and gstno.
                Label36.Text = "Tin     :"
                If IsDBNull(DGV.Item("tin", DGV.CurrentRow.Index).Value) = False Then
                    lblTin.Text = Trim(DGV.Item("tin", DGV.CurrentRow.Index).Value) + " "
                Else
                    lblTin.Text = ""
                End If
            End If

            ' With no paradd, lblState is cleared.
            If IsDBNull(DGV.Item("paradd", DGV.CurrentRow.Index).Value) = False Then
                lblState.Text = Trim(DGV.Item("paradd", DGV.CurrentRow.Index).Value)
            Else
                lblState.Text = ""
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Eleven flag/letter pairs are tested, one Series_* setting per transaction type letter
    ''' returned by modMDIStype(mTFind). Any single match sends the user to series selection instead
    ''' of loading directly.
    ''' </summary>
    Public Sub btnAccept_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles btnAccept.Click
        If (Setting.Series_Sale = "Y" And modMDIStype(mTFind) = "S") Or (Setting.Series_SR = "Y" And modMDIStype(mTFind) = "R") Or (Setting.Series_PR = "Y" And modMDIStype(mTFind) = "B") Or (Setting.Series_SRWS = "Y" And modMDIStype(mTFind) = "W") Or (Setting.Series_PRWS = "Y" And modMDIStype(mTFind) = "Q") Or (Setting.Series_RI = "Y" And modMDIStype(mTFind) = "O") Or (Setting.Series_RR = "Y" And modMDIStype(mTFind) = "C") Or (Setting.Series_OI = "Y" And modMDIStype(mTFind) = "L") Or (Setting.Series_OR = "Y" And modMDIStype(mTFind) = "D") Or (Setting.Series_SO = "Y" And modMDIStype(mTFind) = "V") Or (Setting.Series_PO = "Y" And modMDIStype(mTFind) = "X") Then

            ' This form stays disabled while MultiSeriesForm is open. That form receives this form
            ' through meCallTo and txtDateFrom through meFocusTo.
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = "transactionModify"
            ' The series key is the type letter followed by "C" when meChallan is set, else "B". A
            ' sale type "S" in challan mode gives "SC".
            MultiSeriesForm.mySeriesFor = modMDIStype(mTFind) & IIf(meChallan, "C", "B") & String.Empty
            MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = txtDateFrom
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
        Else
            ' Without series selection, the list is loaded at once through Fill with an empty
            ' argument.
            Fill("")
        End If
    End Sub

    ''' <summary>
    ''' With rows in TableZoomInList, the form closes modTranForm(mTFind), decrements mTFind,
    ''' refreshes TFindex and reopens ZoomInListForm in MODIFY mode on newTranForm(TFindex).
    ''' Otherwise it resets TFindex, re-enables mainform and closes itself.
    ''' </summary>
    Private Sub btnCancel_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles btnCancel.Click
        If TableZoomInList.Rows.Count > 0 Then
            modTranForm(mTFind).Close()
            ' mTFind is decremented before Get_TfIndex runs, so any use of the counter there sees
            ' the lowered value.
            mTFind = mTFind - 1
            Get_TfIndex()
            ZoomInListForm.meLoadAs = "MODIFY"
            ZoomInListForm.meLoadFrom = newTranForm(TFindex).Name
            ZoomInListForm.meLoadFromForm = newTranForm(TFindex)
            ZoomInListForm.meFocusTo = newTranForm(TFindex).DGV
            ZoomInListForm.myMenuCommand = newTranForm(TFindex).myMenuMainFormModify
            ZoomInListForm.Show()
            Exit Sub
        Else
            TFindex = 0
            Call loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            mTFind = mTFind - 1
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both buttons. The late-bound sender lets ForeColor and BackColor be set
    ''' on whichever button gained focus, which needs Option Strict Off. Leave restores the colours.
    ''' </summary>
    Private Sub btnAccept_Enter(sender As Object, e As System.EventArgs) Handles btnCancel.Enter, btnAccept.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub btnAccept_Leave(sender As Object, e As System.EventArgs) Handles btnCancel.Leave, btnAccept.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub

    Private Sub btnSelectedPeriod_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles btnCancel.KeyPress, btnAccept.KeyPress
        ' Asc of the key character is compared with Keys.Escape (27). Escape on either button
        ' returns to mainform the same way as Cancel's second branch, but without checking
        ' TableZoomInList or resetting TFindex.
        If Asc(e.KeyChar) = System.Windows.Forms.Keys.Escape Then
            Call loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            mTFind = mTFind - 1
            Me.Close()
        End If
    End Sub

    Private Sub DGV_DoubleClick(sender As Object, e As System.EventArgs) Handles DGV.DoubleClick

    End Sub

    Private Sub DGV_Enter(sender As Object, e As System.EventArgs) Handles DGV.Enter
        ' In foreclosure and penalty modes the status text is cleared instead of showing the F6/F7
        ' key hints.
        If meLoadAs = "foreclosure" Or meLoadAs = "penalty" Then
            MainMdi.ssCommand.Text = String.Empty
            Exit Sub
        End If
        MainMdi.ssCommand.Text = "F6=Dues Emi" & ",  " & "F7=Closed Files"
    End Sub

    Private Sub DGV_Leave(sender As Object, e As System.EventArgs) Handles DGV.Leave
    End Sub

    Private Sub DGV_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DGV.MouseWheel
        Dim myIndex As Integer
        Dim linesToScroll As Integer

        myIndex = DGV.FirstDisplayedScrollingRowIndex
        linesToScroll = SystemInformation.MouseWheelScrollLines
        ' Scrolling happens only when some rows are hidden. Only deltas of exactly -120 and 120
        ' (one wheel notch) move the grid; other deltas change nothing.
        If DGV.DisplayedRowCount(True) < DGV.Rows.Count Then
            Select Case e.Delta
                Case Is = -120
                    ' The move is clamped to the grid. With the top row at 10 and three lines per
                    ' notch, a downward notch moves to 13 but never past the last row, and an
                    ' upward notch from row 1 stops at 0.
                    DGV.FirstDisplayedScrollingRowIndex = System.Math.Min(DGV.Rows.Count - 1, myIndex + linesToScroll)
                Case Is = 120
                    DGV.FirstDisplayedScrollingRowIndex = System.Math.Max(0, myIndex - linesToScroll)
            End Select
            ' The current cell follows the new top visible row, in its lname column.
            ' DGV_SelectionChanged is then called directly so its handling runs for that row.
            DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("lname")
            DGV.Focus()
            DGV_SelectionChanged(DGV, New System.EventArgs)
        End If
    End Sub

End Class
