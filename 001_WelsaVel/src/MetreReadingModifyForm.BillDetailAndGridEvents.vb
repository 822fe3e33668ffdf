' Shows the details of bills listed in the DGV grid and lets the user tick rows and search them.
' GetBillDetail reads only DGV's current row: it fills DGV_TOTAL with amount rows, fills DGV_OTHER
' with order, transport and cash/credit rows, and fills the customer labels, with Setting deciding
' between GST and VAT wording. Key and mouse handlers move through DGV and set its "check" column,
' calling totals() after every change. Direct_Search rebuilds DGV from the shared table myDt
' through a filtered DataView. Cancel and Escape paths re-enable and focus mainform before or
' after closing this form.
Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Requires DGV.CurrentRow to be set, because every value is read from that row; any exception
    ''' raised along the way ends the method in the Catch block, and grids filled so far stay as
    ''' they are.
    ''' </summary>
    Public Sub GetBillDetail()
        Try

            ' A cancelled bill only shows lblCancel. The totals grids and customer labels are
            ' emptied.
            If DGV.Item("canc", DGV.CurrentRow.Index).Value = "Y" Then
                lblCancel.Visible = True
                DGV_TOTAL.Rows.Clear()
                DGV_OTHER.Rows.Clear()
                lblAdd1.Text = "" : lblAdd2.Text = "" : lblAdd3.Text = "" : lblContact.Text = ""
                lblPhone.Text = "" : lblTin.Text = "" : lblState.Text = ""
                Exit Sub
            End If
            ' The bill date decides GST versus VAT labelling further down; challan mode takes it
            ' from the "chdate" column and otherwise from "date".
            Dim BtDt As Date
            If meChallan Then
                BtDt = Convert.ToDateTime(DGV.Item("chdate", DGV.CurrentRow.Index).Value)
            Else
                BtDt = Convert.ToDateTime(DGV.Item("date", DGV.CurrentRow.Index).Value)
            End If
            Dim gr As DataGridViewRow

            ' DGV_TOTAL is rebuilt from empty each time, so it always holds seven rows in a fixed
            ' order; each new row is reached as the last row just added.
            DGV_TOTAL.Rows.Clear()
            DGV_TOTAL.Rows.Add()
            gr = DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
            gr.Cells("colTotHed").Value = "Sub Total"
            gr.Cells("colTotColon").Value = ":"
            ' Val turns a null or non-numeric cell into 0, so the sub total is amountt + amountp +
            ' amounte with blanks counted as zero, e.g. 100 + 50 + blank gives 150 before
            ' currencyFormat is applied.
            gr.Cells("colTotValue").Value = Format(Val(DGV.Item("amountt", DGV.CurrentRow.Index).Value) + Val(DGV.Item("amountp", DGV.CurrentRow.Index).Value) + Val(DGV.Item("amounte", DGV.CurrentRow.Index).Value), currencyFormat)
            DGV_TOTAL.Rows.Add()
            gr = DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
            gr.Cells("colTotHed").Value = "Discount"
            gr.Cells("colTotColon").Value = ":"
            gr.Cells("colTotValue").Value = Format(Val(DGV.Item("discount", DGV.CurrentRow.Index).Value), currencyFormat)
            DGV_TOTAL.Rows.Add()
            gr = DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
            ' And evaluates both sides, so Setting.GstApplyFromDate is converted to a date even
            ' when GstApply is not "Y"; it must hold a convertible date for the method to get past
            ' this row.
            If Setting.GstApply = "Y" And BtDt >= Convert.ToDateTime(Setting.GstApplyFromDate) Then
                gr.Cells("colTotHed").Value = "GST Total"
            Else
                gr.Cells("colTotHed").Value = "VAT Total"
            End If
            gr.Cells("colTotColon").Value = ":"
            gr.Cells("colTotValue").Value = Format(Val(DGV.Item("taxamo", DGV.CurrentRow.Index).Value), currencyFormat)
            gr = Nothing
            DGV_TOTAL.Rows.Add()
            gr = DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
            ' A nonzero amount labels the row with the name looked up from the othcode1 ledger; a
            ' zero or blank amount keeps the placeholder caption. The same rule is repeated for
            ' the second and third charges.
            If Val(DGV.Item("othamt1", DGV.CurrentRow.Index).Value) <> 0 Then
                gr.Cells("colTotHed").Value = Get_LnameFrom_LedgerName(DGV.Item("othcode1", DGV.CurrentRow.Index).Value, "")
            Else
                gr.Cells("colTotHed").Value = "Other +- 1"
            End If
            gr.Cells("colTotColon").Value = ":"
            gr.Cells("colTotValue").Value = Format(Val(DGV.Item("othamt1", DGV.CurrentRow.Index).Value), currencyFormat)
            gr = Nothing
            DGV_TOTAL.Rows.Add()
            gr = DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
            If Val(DGV.Item("othamt2", DGV.CurrentRow.Index).Value) <> 0 Then
                gr.Cells("colTotHed").Value = Get_LnameFrom_LedgerName(DGV.Item("othcode2", DGV.CurrentRow.Index).Value, "")
            Else
                gr.Cells("colTotHed").Value = "Other +- 2"
            End If
            gr.Cells("colTotColon").Value = ":"
            gr.Cells("colTotValue").Value = Format(Val(DGV.Item("othamt2", DGV.CurrentRow.Index).Value), currencyFormat)
            gr = Nothing
            DGV_TOTAL.Rows.Add()
            gr = DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
            If Val(DGV.Item("othamt3", DGV.CurrentRow.Index).Value) <> 0 Then
                gr.Cells("colTotHed").Value = Get_LnameFrom_LedgerName(DGV.Item("othcode3", DGV.CurrentRow.Index).Value, "")
            Else
                gr.Cells("colTotHed").Value = "Other +- 3"
            End If
            gr.Cells("colTotColon").Value = ":"
            gr.Cells("colTotValue").Value = Format(Val(DGV.Item("othamt3", DGV.CurrentRow.Index).Value), currencyFormat)
            gr = Nothing
            DGV_TOTAL.Rows.Add()
            gr = DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
            gr.Cells("colTotHed").Value = "Round Off"
            gr.Cells("colTotColon").Value = ":"
            gr.Cells("colTotValue").Value = Format(Val(DGV.Item("round", DGV.CurrentRow.Index).Value), currencyFormat)
            ' DGV_OTHER is also rebuilt from empty; its eight rows come from the current bill's
            ' columns except the last two.
            DGV_OTHER.Rows.Clear()
            DGV_OTHER.Rows.Add()
            gr = DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
            gr.Cells("colHed").Value = "Order By"
            gr.Cells("colColon").Value = ":"
            ' Appending String.Empty turns a DBNull cell into "" before Trim, so a missing value
            ' shows as a blank cell.
            gr.Cells("colValue").Value = Trim(DGV.Item("book", DGV.CurrentRow.Index).Value & String.Empty)
            DGV_OTHER.Rows.Add()
            gr = DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
            gr.Cells("colHed").Value = "Order No."
            gr.Cells("colColon").Value = ":"
            gr.Cells("colValue").Value = Trim(DGV.Item("orn", DGV.CurrentRow.Index).Value & String.Empty)
            DGV_OTHER.Rows.Add()
            gr = DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
            gr.Cells("colHed").Value = "Transport"
            gr.Cells("colColon").Value = ":"
            gr.Cells("colValue").Value = Trim(DGV.Item("transport", DGV.CurrentRow.Index).Value & String.Empty)
            DGV_OTHER.Rows.Add()
            gr = DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
            gr.Cells("colHed").Value = "G.R.No."
            gr.Cells("colColon").Value = ":"
            gr.Cells("colValue").Value = Trim(DGV.Item("lrno", DGV.CurrentRow.Index).Value & String.Empty)
            DGV_OTHER.Rows.Add()
            gr = DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
            gr.Cells("colHed").Value = "Cases/Box"
            gr.Cells("colColon").Value = ":"
            gr.Cells("colValue").Value = Trim(DGV.Item("nocs", DGV.CurrentRow.Index).Value & String.Empty)
            DGV_OTHER.Rows.Add()
            gr = DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
            gr.Cells("colHed").Value = "Time"
            gr.Cells("colColon").Value = ":"
            gr.Cells("colValue").Value = Trim(DGV.Item("isuedate", DGV.CurrentRow.Index).Value & String.Empty)
            DGV_OTHER.Rows.Add()
            gr = DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
            gr.Cells("colHed").Value = "Total CASH"
            gr.Cells("colColon").Value = ":"
            ' totCashB and totCreditB are form-level totals set elsewhere, not values of the
            ' current row; the cash row alone is drawn in green.
            gr.Cells("colValue").Value = Format(totCashB, currencyFormat)
            gr.DefaultCellStyle.ForeColor = Color.Green
            DGV_OTHER.Rows.Add()
            gr = DGV_OTHER.Rows(DGV_OTHER.Rows.Count - 1)
            gr.Cells("colHed").Value = "CREDIT"
            gr.Cells("colColon").Value = ":"
            gr.Cells("colValue").Value = Format(totCreditB, currencyFormat)

            lblCancel.Visible = False
            ' The address prefers add1; gene3 is used only when add1 is null and
            ' Setting.AskPatient is "Y".
            If Not IsDBNull(DGV.Item("add1", DGV.CurrentRow.Index).Value) Then
                lblAdd1.Text = Trim(DGV.Item("add1", DGV.CurrentRow.Index).Value)
            ElseIf Not IsDBNull(DGV.Item("gene3", DGV.CurrentRow.Index).Value) And Setting.AskPatient = "Y" Then
                lblAdd1.Text = Trim(DGV.Item("gene3", DGV.CurrentRow.Index).Value)
            Else
                lblAdd1.Text = ""
            End If
            If Not IsDBNull(DGV.Item("add2", DGV.CurrentRow.Index).Value) Then
                lblAdd2.Text = Trim(DGV.Item("add2", DGV.CurrentRow.Index).Value)
            Else
                lblAdd2.Text = ""
            End If
            If Not IsDBNull(DGV.Item("add3", DGV.CurrentRow.Index).Value) Then
                ' add3 is joined onto the second line directly, with no separator between it and
                ' add2.
                lblAdd2.Text = lblAdd2.Text & Trim(DGV.Item("add3", DGV.CurrentRow.Index).Value)
            End If
            If Not IsDBNull(DGV.Item("lcity", DGV.CurrentRow.Index).Value) Then
                lblAdd3.Text = Trim(DGV.Item("lcity", DGV.CurrentRow.Index).Value)
            Else
                lblAdd3.Text = ""
            End If
            If Not IsDBNull(DGV.Item("cont", DGV.CurrentRow.Index).Value) Then
                lblContact.Text = Trim(DGV.Item("cont", DGV.CurrentRow.Index).Value)
            Else
                lblContact.Text = ""
            End If
            If Not IsDBNull(DGV.Item("desi", DGV.CurrentRow.Index).Value) Then
                ' The designation is appended in parentheses after two spaces, e.g. a contact
                ' "Ravi" with desi "Manager" shows "Ravi  (Manager)".
                lblContact.Text = lblContact.Text & "  (" & Trim(DGV.Item("desi", DGV.CurrentRow.Index).Value) & ")"
            End If
            If Not IsDBNull(DGV.Item("phone1", DGV.CurrentRow.Index).Value) Then
                ' phone1 comes first, with gene2 used only when phone1 is null and AskPatient is
                ' "Y"; phone2, phone3 and phone4 are then appended with (O), (R) and (M) suffixes.
                lblPhone.Text = Trim(DGV.Item("phone1", DGV.CurrentRow.Index).Value) & " "
            ElseIf Not IsDBNull(DGV.Item("gene2", DGV.CurrentRow.Index).Value) And Setting.AskPatient = "Y" Then
                lblPhone.Text = Trim(DGV.Item("gene2", DGV.CurrentRow.Index).Value) & " "
            Else
                lblPhone.Text = ""
            End If
            If Not IsDBNull(DGV.Item("phone2", DGV.CurrentRow.Index).Value) Then
                lblPhone.Text = lblPhone.Text & Trim(DGV.Item("phone2", DGV.CurrentRow.Index).Value) & "(O) "
            End If
            If Not IsDBNull(DGV.Item("phone3", DGV.CurrentRow.Index).Value) Then
                lblPhone.Text = lblPhone.Text & Trim(DGV.Item("phone3", DGV.CurrentRow.Index).Value) & "(R) "
            End If
            If Not IsDBNull(DGV.Item("phone4", DGV.CurrentRow.Index).Value) Then
                lblPhone.Text = lblPhone.Text & Trim(DGV.Item("phone4", DGV.CurrentRow.Index).Value) & "(M)"
            End If
            ' Uses the same date test as the tax row above, so the caption and number shown here
            ' match the tax wording of that bill.
            If Setting.GstApply = "Y" And BtDt >= Convert.ToDateTime(Setting.GstApplyFromDate) Then
                If Trim(DGV.Item("gsthead", DGV.CurrentRow.Index).Value & String.Empty).Length = 0 Then
                    Label36.Text = "GSTIN   :"
                Else
                    ' Pads the caption to eight characters before the colon: "IGST" has length 4,
                    ' so Space(4) gives "IGST    :". A caption longer than eight gets Space(0),
                    ' and its full text is kept.
                    Label36.Text = Trim(DGV.Item("gsthead", DGV.CurrentRow.Index).Value & String.Empty) & Space(8 - Len((Mid(Trim(DGV.Item("gsthead", DGV.CurrentRow.Index).Value & String.Empty), 1, 8)))) & ":"
                End If
                If Not IsDBNull(DGV.Item("gstno", DGV.CurrentRow.Index).Value) Then
                    lblTin.Text = Trim(DGV.Item("gstno", DGV.CurrentRow.Index).Value) & " "
                Else
                    lblTin.Text = ""
                End If
            Else
                ' Both default captions are nine characters wide, so the colon lines up in either
                ' mode.
                Label36.Text = "Tin     :"
                If Not IsDBNull(DGV.Item("tin", DGV.CurrentRow.Index).Value) Then
                    lblTin.Text = Trim(DGV.Item("tin", DGV.CurrentRow.Index).Value) & " "
                Else
                    lblTin.Text = ""
                End If
            End If
            ' A null paradd empties lblState, like the other labels.
            If Not IsDBNull(DGV.Item("paradd", DGV.CurrentRow.Index).Value) Then
                lblState.Text = Trim(DGV.Item("paradd", DGV.CurrentRow.Index).Value)
            Else
                lblState.Text = ""
            End If


        Catch ex As Exception
        End Try

    End Sub
    Public Sub btnAccept_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles btnAccept.Click
        ' Accept passes an empty string to Fill.
        Fill("")
    End Sub
    Private Sub btnCancel_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles btnCancel.Click
        ' loadframe runs before mainform is re-enabled and given focus on Button0, and this form
        ' closes last.
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
        Me.Close()
    End Sub
    ''' <summary>
    ''' One handler serves both buttons; sender is late-bound, so it works for any control with
    ''' ForeColor and BackColor. Focus swaps to white on blue, and the Leave handler below restores
    ''' blue on white.
    ''' </summary>
    Private Sub btnAccept_Enter(sender As System.Object, e As System.EventArgs) Handles btnCancel.Enter, btnAccept.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub
    Private Sub btnAccept_Leave(sender As System.Object, e As System.EventArgs) Handles btnCancel.Leave, btnAccept.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub
    Private Sub btnSelectedPeriod_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles btnCancel.KeyPress, btnAccept.KeyPress
        Select Case Asc(e.KeyChar)
            ' Escape (27) on either button runs the same return sequence as Cancel and also
            ' decrements mTFind, which the Cancel click does not.
            Case 27
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
                mTFind -= 1
                Me.Close()
        End Select
    End Sub
    Private Sub DGV_Enter(sender As System.Object, e As System.EventArgs) Handles DGV.Enter
    End Sub
    Private Sub DGV_Leave(sender As System.Object, e As System.EventArgs) Handles DGV.Leave
    End Sub
    Private Sub DGV_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DGV.MouseWheel
        Dim CurrentScrollingRowIndex As Integer = DGV.FirstDisplayedScrollingRowIndex
        Dim NumberOfLinesToScrollBy As Integer = SystemInformation.MouseWheelScrollLines
        ' Scrolls only when there are more rows than fit on screen. A Delta of 120 moves the first
        ' visible row up by the system's wheel-lines setting, clamped at 0; -120 moves it down,
        ' clamped at the last row. For example, row 10 with 3 lines goes to 7 or 13.
        If DGV.DisplayedRowCount(True) < DGV.Rows.Count Then
            Select Case e.Delta
                Case 120
                    DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, CurrentScrollingRowIndex - NumberOfLinesToScrollBy)
                Case -120
                    DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.RowCount - 1, CurrentScrollingRowIndex + NumberOfLinesToScrollBy)
            End Select
            ' Runs for any Delta once scrolling applies: the current cell moves to the top visible
            ' row's "lname" cell, and the selection handler is called directly.
            DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("lname")
            DGV.Focus()
            DGV_SelectionChanged(DGV, New System.EventArgs)
        End If

    End Sub
    Private Sub DGV_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        ' JetLoad_KeyDown sees every key first; Escape then closes the form before control is
        ' handed back to mainform.
        JetLoad_KeyDown(e.KeyCode, sender, Me)
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            Exit Sub
        End If

    End Sub
    Private Sub DGV_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim aschar As Integer = Asc(e.KeyChar)
        ' JetLoad_KeyPress sees each character before the shortcuts below; Ctrl+F, Ctrl+T, Ctrl+P
        ' and Ctrl+R arrive as control codes 6, 20, 16 and 18.
        JetLoad_KeyPress(aschar, sender, Me)

        If Asc(e.KeyChar) = 6 Then ' ctrl + f
            Format_Direct_Call()
        ElseIf Asc(e.KeyChar) = 20 And KeySave = 0 Then 'CTRL + T
            pbDetail_Click(pbDetail, New System.EventArgs)
        ElseIf Asc(e.KeyChar) = 16 Then 'CTRL + P
            pbPrint_Click(pbPrint, New System.EventArgs)
        ElseIf Asc(e.KeyChar) = 18 Then 'CTRL + R
            pbReport_Click(pbReport, New System.EventArgs)
        End If
        ' "+" ticks the current row and "-" unticks it; both move to the next row's check cell
        ' unless on the last row, then recalculate totals().
        If aschar = 43 Then
            DGV.Item("check", DGV.CurrentRow.Index).Value = True
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
            totals()
        End If
        If aschar = 45 Then
            DGV.Item("check", DGV.CurrentRow.Index).Value = False
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
            totals()
        End If
        ' "*" ticks every row and "/" unticks every row, then recalculate totals() once; Exit Sub
        ' stops any later checks for that key.
        If aschar = 42 Then
            For j As Integer = 0 To DGV.Rows.Count - 1
                DGV.Rows(j).Cells("check").Value = True
            Next
            totals()
            Exit Sub
        End If
        If aschar = 47 Then
            For j As Integer = 0 To DGV.Rows.Count - 1
                DGV.Rows(j).Cells("check").Value = False
            Next
            totals()
            Exit Sub
        End If
    End Sub
    Private Sub DGV_SelectionChanged(sender As Object, e As System.EventArgs) Handles DGV.SelectionChanged

    End Sub
    Private Sub DGV_Click(sender As Object, e As System.EventArgs) Handles DGV.Click
        ' A click anywhere on a row flips its check value.
        If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then
            DGV.Item("check", DGV.CurrentRow.Index).Value = False
        Else
            DGV.Item("check", DGV.CurrentRow.Index).Value = True
        End If

    End Sub
    Sub Direct_Search()
        Dim flt As String
        flt = String.Empty
        ' Builds a LIKE filter on the searchtext column from the upper-cased search text, escaped
        ' by BankImportForm.EscapeLikeValue so that characters special to LIKE match literally;
        ' e.g. "ab" becomes " (searchtext like '%AB%') ".
        flt = " (" & "searchtext" & " like '%" & BankImportForm.EscapeLikeValue(UCase(lblSearch.Text)) & "%') "
        ' The view shows only current rows of myDt, sorted by vcnname; the grid's row count then
        ' equals the number of matches.
        Dim dv As DataView = New DataView(myDt, flt, vcnname, DataViewRowState.CurrentRows)
        DGV.DataSource = dv
        Align_DGV_column()
        Label4.Text = "] " & DGV.Rows.Count
        If DGV.Rows.Count > 0 Then
            Dim cashb, credb As Double
            cashb = 0 : credb = 0
            ' Compute uses the same filter string as the view, so the cash and credit sums cover
            ' exactly the rows shown; a null sum falls back to 0. Credit is the sum of the "final"
            ' column.
            cashb = IIf(Not IsDBNull(myDt.Compute("sum(cash)", flt)), myDt.Compute("sum(cash)", flt), 0)
            credb = IIf(Not IsDBNull(myDt.Compute("sum(final)", flt)), myDt.Compute("sum(final)", flt), 0)
            Label4.Text = Label4.Text & " Cash: " & Format(cashb, currencyFormat) & "    Credit: " & Format(credb, currencyFormat)
        End If
        ' The search text is cleared after each search, so the next typed text starts a new
        ' search.
        lblSearch.Text = ""

    End Sub

End Class
