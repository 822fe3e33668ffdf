' Keyboard handling for the DGVN report grid: every key is first passed to JetLoad_KeyDown or
' JetLoad_KeyPress, and then the form acts on it according to its current report mode. The mode is
' held in meAs and meLoadAs. Escape backs out of a drill-down view by refilling the parent report,
' or closes the form and hands focus back to the form named in meLoadFrom. Enter drills into the
' current row according to its "typ" column, and Left and Right step through report views in fixed
' cycles. Before calling the shared fill_* routines that rebuild the grid, the handler stores the
' selected row's values in form-level fields (myHsn, myItemCode and others).
Imports System.Net.Mail
Imports System.Web
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.DataVisualization.Charting

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives focus when Insert opens the "formno" shadow panel. WithEvents lets its events be
    ''' bound with Handles clauses.
    ''' </summary>
    Public WithEvents txtFormNo As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Each key is checked by independent If blocks, so a single keystroke can match more than one
    ''' of them. Only the Down-on-last-row case leaves the method early.
    ''' </summary>
    Private Sub DGVN_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVN.KeyDown
        ' The shared JetLoad routine sees every key before any of this form's own handling runs.
        JetLoadModule.JetLoad_KeyDown(e.KeyCode, DGVN, Me)
        ' The first five branches cover drill-down modes. In these, Escape goes back one level,
        ' for example "gstr1HSNdetailbillwise" returns to the HSN detail view, and the form stays
        ' open.
        If e.KeyCode = Keys.Escape Then
            If meAs = "gstr1HSNdetail" Then
                fill_Ledger_NewFormat_GSTR1_HSN()
            ElseIf meAs = "gstr1HSNdetailbillwise" Then
                fill_Ledger_NewFormat_GSTR1_HSN_Details()
            ElseIf meAs = "gstr1b2csbills" Then
                fill_Ledger_NewFormat_GSTR1_B2CS()
            ElseIf meAs = "gstr2HSNdetail" Then
                fill_Ledger_NewFormat_GSTR2_HSN()
            ElseIf meAs = "gstr2HSNdetailbillwise" Then
                fill_Ledger_NewFormat_GSTR2_HSN_Details()
            ElseIf meLoadFrom = VatAndSTListForm.Name Then
                Me.Close()
                VatAndSTListForm.Enabled = True
                VatAndSTListForm.DGV.Focus()
            ElseIf meLoadFrom = GstR1R2Form.Name Then
                Me.Close()
                GstR1R2Form.Enabled = True
                GstR1R2Form.DGV.Focus()
            Else
                ' The fallback when no other opener matches: loadframe runs and focus returns to
                ' the main form's first button.
                Me.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If

        End If
        ' Enter dispatches on the current row's "typ" value. Branches that open a bill or ledger
        ' set e.Handled so the grid does not also move to the next row.
        If e.KeyCode = Keys.Return Then
            ' Only the first six characters are compared, so any typ that begins with "ledger"
            ' opens the ledger for the row's ORDNO and acgrp.
            If Mid(DGVN.Item("typ", DGVN.CurrentRow.Index).Value, 1, 6) = "ledger" Then
                fill_LedgerSelected(DGVN.Item("ORDNO", DGVN.CurrentRow.Index).Value, DGVN.Item("acgrp", DGVN.CurrentRow.Index).Value)
                e.Handled = True
            ElseIf DGVN.Item("typ", DGVN.CurrentRow.Index).Value = "b2b" Then
                ' Appending String.Empty before Trim turns an empty unid cell into an empty string
                ' instead of a null value.
                GoTo_Bill(DGVN.Item("voucher", DGVN.CurrentRow.Index).Value, DGVN.Item("invno", DGVN.CurrentRow.Index).Value, DGVN.Item("vchType", DGVN.CurrentRow.Index).Value, Trim(DGVN.Item("unid", DGVN.CurrentRow.Index).Value & String.Empty))
                e.Handled = True
            ElseIf DGVN.Item("typ", DGVN.CurrentRow.Index).Value = "b2cs" Then
                ' B2CS rows have no single bill to open. The filter passed to the bill-wise list
                ' is built from the row's tax rate and state, with GstType fixed to "T".
                Dim b2csItem As New B2csDetails
                b2csItem.GstType = "T"
                b2csItem.GstPercent = DGVN.Item("rtax", DGVN.CurrentRow.Index).Value
                b2csItem.State = DGVN.Item("states", DGVN.CurrentRow.Index).Value
                Fill_GstR1_Sales_B2CS_BillWiseDetails(b2csItem)
                e.Handled = True
            ElseIf DGVN.Item("typ", DGVN.CurrentRow.Index).Value = "cdnr" Then
                ' Credit and debit note rows pass the cdno column as the document number, where
                ' other bill rows pass invno.
                GoTo_Bill(DGVN.Item("voucher", DGVN.CurrentRow.Index).Value, DGVN.Item("cdno", DGVN.CurrentRow.Index).Value, DGVN.Item("vchType", DGVN.CurrentRow.Index).Value, Trim(DGVN.Item("unid", DGVN.CurrentRow.Index).Value & String.Empty))
                e.Handled = True
            ElseIf DGVN.Item("typ", DGVN.CurrentRow.Index).Value = "cdnur" Then
                GoTo_Bill(DGVN.Item("voucher", DGVN.CurrentRow.Index).Value, DGVN.Item("cdno", DGVN.CurrentRow.Index).Value, DGVN.Item("vchType", DGVN.CurrentRow.Index).Value, Trim(DGVN.Item("unid", DGVN.CurrentRow.Index).Value & String.Empty))
                e.Handled = True
            ElseIf DGVN.Item("typ", DGVN.CurrentRow.Index).Value = "hsnitembill" Then
                ' HSN bill rows take the document number from the NAME column.
                GoTo_Bill(DGVN.Item("voucher", DGVN.CurrentRow.Index).Value, DGVN.Item("NAME", DGVN.CurrentRow.Index).Value, DGVN.Item("vchType", DGVN.CurrentRow.Index).Value, Trim(DGVN.Item("unid", DGVN.CurrentRow.Index).Value & String.Empty))
                e.Handled = True
            ElseIf DGVN.Item("typ", DGVN.CurrentRow.Index).Value = "hsn2itembill" Then
                GoTo_Bill(DGVN.Item("voucher", DGVN.CurrentRow.Index).Value, DGVN.Item("NAME", DGVN.CurrentRow.Index).Value, DGVN.Item("vchType", DGVN.CurrentRow.Index).Value, Trim(DGVN.Item("unid", DGVN.CurrentRow.Index).Value & String.Empty))
                e.Handled = True
            ElseIf DGVN.Item("typ", DGVN.CurrentRow.Index).Value = "gstr2b2b" Or DGVN.Item("typ", DGVN.CurrentRow.Index).Value = "gstr2PR" Then
                GoTo_Bill(DGVN.Item("voucher", DGVN.CurrentRow.Index).Value, DGVN.Item("invno", DGVN.CurrentRow.Index).Value, DGVN.Item("vchType", DGVN.CurrentRow.Index).Value, Trim(DGVN.Item("unid", DGVN.CurrentRow.Index).Value & String.Empty))
                e.Handled = True
            ElseIf DGVN.Item("typ", DGVN.CurrentRow.Index).Value = "gstr1ss" Or DGVN.Item("typ", DGVN.CurrentRow.Index).Value = "gstr1sRs" Then
                GoTo_Bill(DGVN.Item("voucher", DGVN.CurrentRow.Index).Value, DGVN.Item("invno", DGVN.CurrentRow.Index).Value, DGVN.Item("vchType", DGVN.CurrentRow.Index).Value, Trim(DGVN.Item("unid", DGVN.CurrentRow.Index).Value & String.Empty))
                e.Handled = True
            ElseIf DGVN.Item("typ", DGVN.CurrentRow.Index).Value = "cformisu" Then
                GoTo_Bill(DGVN.Item("voucher", DGVN.CurrentRow.Index).Value, DGVN.Item("invno", DGVN.CurrentRow.Index).Value, DGVN.Item("vchType", DGVN.CurrentRow.Index).Value, Trim(DGVN.Item("unid", DGVN.CurrentRow.Index).Value & String.Empty))
                e.Handled = True
            ElseIf DGVN.Item("typ", DGVN.CurrentRow.Index).Value = "hsn" Then
                ' The row's HSN, unit, rate and name go into form-level fields that the detail
                ' fill routine reads, so they must be set before the call. Val turns an empty rate
                ' cell into 0 and "18" into 18.
                myHsn = CStr(DGVN.Item("hsn", DGVN.CurrentRow.Index).Value)
                myUnit = CStr(DGVN.Item("uqc", DGVN.CurrentRow.Index).Value)
                myHsnGst = Val(DGVN.Item("rate", DGVN.CurrentRow.Index).Value & String.Empty)
                myHsnCode = CStr(DGVN.Item("NAME", DGVN.CurrentRow.Index).Value)
                fill_Ledger_NewFormat_GSTR1_HSN_Details()
                ' Focus moves to DGV rather than DGVN after the detail view is filled.
                DGV.Focus()
            ElseIf DGVN.Item("typ", DGVN.CurrentRow.Index).Value = "hsnitem" Then
                ' The item code and name selected here are read by the bill-wise fill routine.
                ' CDbl requires the code cell to hold a numeric value.
                myItemCode = CDbl(DGVN.Item("code", DGVN.CurrentRow.Index).Value)
                myItemName = CStr(DGVN.Item("NAME", DGVN.CurrentRow.Index).Value)
                fill_Ledger_NewFormat_GSTR1_HSN_Details_BillWise()
                DGV.Focus()
            ElseIf DGVN.Item("typ", DGVN.CurrentRow.Index).Value = "hsn2" Then
                ' Same as the "hsn" branch, but it fills the GSTR-2 detail view.
                myHsn = CStr(DGVN.Item("hsn", DGVN.CurrentRow.Index).Value)
                myUnit = CStr(DGVN.Item("uqc", DGVN.CurrentRow.Index).Value)
                myHsnGst = Val(DGVN.Item("rate", DGVN.CurrentRow.Index).Value & String.Empty)
                myHsnCode = CStr(DGVN.Item("NAME", DGVN.CurrentRow.Index).Value)
                fill_Ledger_NewFormat_GSTR2_HSN_Details()
                DGV.Focus()
            ElseIf DGVN.Item("typ", DGVN.CurrentRow.Index).Value = "hsn2item" Then
                myItemCode = CDbl(DGVN.Item("code", DGVN.CurrentRow.Index).Value)
                myItemName = CStr(DGVN.Item("NAME", DGVN.CurrentRow.Index).Value)
                Fill_Ledger_NewFormat_GSTR2_HSN_Details_BillWise()
                DGV.Focus()
            End If
        End If
        ' spIndex and IndexShadow are incremented first, so each new period form and its shadow
        ' get their own slot in the shared arrays. meCallFrom and meFocusTo tell the period form
        ' which form to return to and which grid to focus.
        If e.KeyCode = Keys.F10 Then
            Me.Enabled = False
            spIndex = spIndex + 1
            newSelectPeriodForm(spIndex) = New Selectperiodform
            newSelectPeriodForm(spIndex).myWork = Me.Name
            newSelectPeriodForm(spIndex).meCallFrom = Me
            newSelectPeriodForm(spIndex).meFocusTo = DGVN
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
            ' Both dates default to the financial-year bounds, formatted as dd-MM-yyyy.
            newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Insert Then
            ' The grid is disabled while the form-number panel is open, which keeps keystrokes in
            ' txtFormNo.
            Shadow("formno")
            DGVN.Enabled = False
            txtFormNo.Focus()
        End If
        ' Right steps forward through a cycle. In GST mode it goes gstMonthly, quarterly, yearly,
        ' then back to monthly. GSTR-1 goes b2b→B2CL→B2CS→cdnr→cdnur→exempted→HSN→DOC→b2b; mode
        ' "gstr1" counts as the b2b step and "gstr1DOC" wraps round to b2b. GSTR-2 alternates
        ' between HSN and summary.
        If e.KeyCode = Keys.Right Then
            If meLoadAs = "gst" Then
                If meAs = "gstMonthly" Then
                    fill_Ledger_NewFormat_GST_Quaterly()
                ElseIf meAs = "gstQuaterly" Then
                    fill_Ledger_NewFormat_Yearly()
                ElseIf meAs = "yearly" Then
                    fill_Ledger_NewFormat_GST_Monthly()
                ElseIf meAs = "gstr1" Then
                    fill_Ledger_NewFormat_GSTR1_B2CL()
                ElseIf meAs = "gstr1B2CL" Then
                    fill_Ledger_NewFormat_GSTR1_B2CS()
                ElseIf meAs = "gstr1B2CS" Then
                    Fill_Ledger_NewFormat_GSTR1_cdnr()
                ElseIf meAs = "gstr1cdnr" Then
                    Fill_Ledger_NewFormat_GSTR1_cdnur()
                ElseIf meAs = "gstr1cdnur" Then
                    fill_Ledger_NewFormat_GSTR1_Exempted()
                ElseIf meAs = "gstr1exmp" Then
                    fill_Ledger_NewFormat_GSTR1_HSN()
                ElseIf meAs = "gstr1HSN" Then
                    fill_Ledger_NewFormat_GSTR1_DOC()
                ElseIf meAs = "gstr1DOC" Then
                    fill_Ledger_NewFormat_GSTR1_b2b()
                ElseIf meAs = "gstr2" Then
                    fill_Ledger_NewFormat_GSTR2_HSN()
                ElseIf meAs = "gstr2HSN" Then
                    Fill_Ledger_NewFormat_GSTR2_Summery()
                End If
            Else
                ' Outside GST mode, the views are chosen from meAs: yearly→Quarterly_Sum,
                ' quarterly1→Quarterly, quarterly→SUM, monthly1→plain. Any other mode falls back
                ' to the yearly view.
                If meAs = "yearly" Then
                    fill_Ledger_NewFormat_Quarterly_Sum()
                ElseIf meAs = "quarterly1" Then
                    fill_Ledger_NewFormat_Quarterly()
                ElseIf meAs = "quarterly" Then
                    fill_Ledger_NewFormat_SUM()
                ElseIf meAs = "monthly1" Then
                    fill_Ledger_NewFormat()
                Else
                    fill_Ledger_NewFormat_Yearly()
                End If
            End If
        ElseIf e.KeyCode = Keys.Left Then
            ' Left walks the same GST cycles in reverse, for example gstr1B2CS goes back to B2CL.
            ' The two GSTR-2 branches call the same routines as Right, because a two-step cycle
            ' looks the same in both directions.
            If meLoadAs = "gst" Then
                If meAs = "gstMonthly" Then
                    fill_Ledger_NewFormat_Yearly()
                ElseIf meAs = "gstQuaterly" Then
                    fill_Ledger_NewFormat_GST_Monthly()
                ElseIf meAs = "yearly" Then
                    fill_Ledger_NewFormat_GST_Quaterly()
                ElseIf meAs = "gstr1" Then
                    fill_Ledger_NewFormat_GSTR1_DOC()
                ElseIf meAs = "gstr1B2CL" Then
                    fill_Ledger_NewFormat_GSTR1_b2b()
                ElseIf meAs = "gstr1B2CS" Then
                    fill_Ledger_NewFormat_GSTR1_B2CL()
                ElseIf meAs = "gstr1cdnr" Then
                    fill_Ledger_NewFormat_GSTR1_B2CS()
                ElseIf meAs = "gstr1cdnur" Then
                    Fill_Ledger_NewFormat_GSTR1_cdnr()
                ElseIf meAs = "gstr1exmp" Then
                    Fill_Ledger_NewFormat_GSTR1_cdnur()
                ElseIf meAs = "gstr1HSN" Then
                    fill_Ledger_NewFormat_GSTR1_Exempted()
                ElseIf meAs = "gstr1DOC" Then
                    fill_Ledger_NewFormat_GSTR1_HSN()
                ElseIf meAs = "gstr2" Then
                    fill_Ledger_NewFormat_GSTR2_HSN()
                ElseIf meAs = "gstr2HSN" Then
                    Fill_Ledger_NewFormat_GSTR2_Summery()
                End If
            Else
                ' The reverse of the non-GST Right mapping. Unmatched modes again fall back to
                ' yearly, so the cycle always ends on a known view.
                If meAs = "yearly" Then
                    fill_Ledger_NewFormat()
                ElseIf meAs = "monthly" Then
                    fill_Ledger_NewFormat_SUM()
                ElseIf meAs = "monthly1" Then
                    fill_Ledger_NewFormat_Quarterly()
                ElseIf meAs = "quarterly" Then
                    fill_Ledger_NewFormat_Quarterly_Sum()
                ElseIf meAs = "quarterly1" Then
                    fill_Ledger_NewFormat_Yearly()
                Else
                    fill_Ledger_NewFormat_Yearly()
                End If
            End If
        End If
        ' In "cformisu" mode the "check" column marks rows. Numpad + marks, numpad − clears and
        ' Space toggles; after each of these the cursor moves down one row. Numpad * marks every
        ' row and numpad / clears every row.
        If meLoadAs = "cformisu" Then
            If e.KeyCode = Keys.Add Then
                DGVN.Item("check", DGVN.CurrentRow.Index).Value = CBool(True)
                ' On the last row the cursor stays put, because there is no next row whose cell
                ' could be selected.
                If DGVN.CurrentRow.Index < DGVN.Rows.Count - 1 Then
                    DGVN.CurrentCell = DGVN.Rows(DGVN.CurrentRow.Index + 1).Cells("check")
                    DGVN.Focus()
                End If
            End If

            If e.KeyCode = Keys.Subtract Then
                DGVN.Item("check", DGVN.CurrentRow.Index).Value = CBool(False)
                If DGVN.CurrentRow.Index < DGVN.Rows.Count - 1 Then
                    DGVN.CurrentCell = DGVN.Rows(DGVN.CurrentRow.Index + 1).Cells("check")
                    DGVN.Focus()
                End If
            End If

            If e.KeyCode = Keys.Space Then
                ' Any value other than True, including an empty cell, is treated as unchecked, so
                ' Space sets it to True.
                If DGVN.Item("check", DGVN.CurrentRow.Index).Value = True Then
                    DGVN.Item("check", DGVN.CurrentRow.Index).Value = CBool(False)
                Else
                    DGVN.Item("check", DGVN.CurrentRow.Index).Value = CBool(True)
                End If

                If DGVN.CurrentRow.Index < DGVN.Rows.Count - 1 Then
                    DGVN.CurrentCell = DGVN.Rows(DGVN.CurrentRow.Index + 1).Cells("check")
                    DGVN.Focus()
                End If
            End If

            If e.KeyCode = Keys.Multiply Then
                For i As Integer = 0 To DGVN.Rows.Count - 1
                    DGVN.Rows(i).Cells("check").Value = CBool(True)
                Next
            ElseIf e.KeyCode = Keys.Divide Then
                For i As Integer = 0 To DGVN.Rows.Count - 1
                    DGVN.Rows(i).Cells("check").Value = CBool(False)
                Next
            End If
        End If
        ' End and Home select the last or first row and put the cursor on its NAME cell.
        If e.KeyCode = Keys.End Then
            DGVN.Rows(DGVN.Rows.Count - 1).Selected = True
            DGVN.CurrentCell = DGVN.Rows(DGVN.Rows.Count - 1).Cells("NAME")
        End If
        If e.KeyCode = Keys.Home Then
            DGVN.Rows(0).Selected = True
            DGVN.CurrentCell = DGVN.Rows(0).Cells("NAME")
        End If
        ' Moving past either end plays a sound. Down exits here; Up on the first row simply falls
        ' through to the end of the handler.
        If e.KeyCode = Keys.Down Then
            If DGVN.CurrentRow.Index = DGVN.Rows.Count - 1 Then
                Play_LastRecordSound()
                Exit Sub
            End If
        End If
        If e.KeyCode = Keys.Up Then
            If DGVN.CurrentRow.Index = 0 Then
                Play_LastRecordSound()
            End If
        End If
    End Sub
    ''' <summary>
    ''' ASCII 16 is Ctrl+P. It disables the grid and opens a print or export panel that suits the
    ''' current mode.
    ''' </summary>
    Private Sub DGVN_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGVN.KeyPress
        Dim KeyAscii As Integer = CInt(Asc(e.KeyChar))
        JetLoad_KeyPress(KeyAscii, DGVN, Me)
        If KeyAscii = 16 Then
            DGVN.Enabled = False
            ' Period summary views (yearly, monthly and quarterly variants) get the print panel
            ' with the View button focused. The cforms mode and every other mode get the export
            ' panel.
            If meAs = "yearly" Or meAs = "gstMonthly" Or meAs = "gstQuaterly" Or meAs = "quarterly1" Or meAs = "quarterly" Or meAs = "monthly1" Or meAs = "monthly" Then
                Shadow("print")
                btnView.Focus()
                Exit Sub
            ElseIf meAs = "cforms" Then
                Shadow("export")
                btnExpotOnly.Focus()
                Exit Sub
            Else
                Shadow("export")
                btnExpotOnly.Focus()
            End If
        End If
    End Sub
    Private Sub DGVL_Enter(sender As Object, e As EventArgs)
        ' Shows a status-bar hint that Enter opens the ledger.
        MainMdi.ssCommand.Text = "Enter = Ledger"
    End Sub
End Class
