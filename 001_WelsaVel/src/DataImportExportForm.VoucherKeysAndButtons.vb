' Drives a keyboard-only chain of five YES/NO fields (receipt, payment, journal, credit note,
' debit note) and the form's buttons. Pressing Enter on a field set to YES, when its matching
' Setting flag is "Y", opens a VoucherSeriesForm for that book over a ShadowForm and disables this
' form. Otherwise Enter clears the field's label and series variable and moves focus to the next
' field, ending on btnExport. Up arrow walks the chain backwards. The handlers share the vsIndex
' and IndexShadow counters, so each opening takes the next slot in both form arrays.
Imports System.Drawing.Printing
Partial Public Class DataImportExportForm
    Inherits System.Windows.Forms.Form

    Private Sub txtTfReceipt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTfReceipt.KeyDown
        ' The key code is passed to ChangeTextForAll with the allowed values "YES,NO" before the
        ' Enter test, so the text checked below is whatever that call leaves in the box.
        Dim ch As Integer = e.KeyCode
        setupmodule.ChangeTextForAll(Me, ch, txtTfReceipt, "YES,NO")
        ' 13 is the Enter key code, so Enter is what confirms the field.
        If ch = 13 Then
            ' Both conditions must hold: the series option must be switched on in Setting and the
            ' user must answer YES. Any other text, such as "NO", takes the Else branch.
            If Setting.AccSereis_Rec = "Y" And txtTfReceipt.Text = "YES" Then
                ' The counter is raised before the form is stored, so the new form never
                ' overwrites the previous slot; from 0, the first opening uses slot 1.
                vsIndex += 1
                newVoucherSeriesForm(vsIndex) = New VoucherSeriesForm
                newVoucherSeriesForm(vsIndex).meLoadAs = "multi"
                newVoucherSeriesForm(vsIndex).meLoadFrom = Me.Name
                newVoucherSeriesForm(vsIndex).myBook = "R"
                newVoucherSeriesForm(vsIndex).myType = " C"
                ' The shadow form gets its own counter, kept in step with vsIndex, and is shown
                ' before ShadoAlign so it can be placed against the series form.
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newVoucherSeriesForm(vsIndex))
                newVoucherSeriesForm(vsIndex).DGV.Focus()
                ' Disabling this form keeps keyboard input on the series grid, which has just
                ' taken focus.
                Me.Enabled = False
            Else
                ' With no series chosen, the label and mySeriesRec are cleared so an earlier
                ' choice is not carried forward to the export.
                lblReceipt.Text = String.Empty
                mySeriesRec = String.Empty
                Me.txtTfPayment.Focus()
            End If
        End If

        ' This test runs separately from the Enter block, so Up always returns focus to the
        ' previous field in the chain.
        If e.KeyCode = Keys.Up Then
            Me.TxtTfOR.Focus()
        End If
    End Sub

    Private Sub txtTfPayment_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTfPayment.KeyDown
        Dim ch As Integer = e.KeyCode
        setupmodule.ChangeTextForAll(Me, ch, txtTfPayment, "YES,NO")
        If ch = 13 Then
            If Setting.AccSereis_Pay = "Y" And txtTfPayment.Text = "YES" Then
                vsIndex += 1
                newVoucherSeriesForm(vsIndex) = New VoucherSeriesForm
                newVoucherSeriesForm(vsIndex).meLoadAs = "multi"
                newVoucherSeriesForm(vsIndex).meLoadFrom = Me.Name
                ' Each field sends its own book and type pair. Payment uses "P" and " G", receipt
                ' "R" and " C", journal "J" and " Z", credit note "E" and " F", and debit note "D"
                ' and " B". The type codes keep their leading space.
                newVoucherSeriesForm(vsIndex).myBook = "P"
                newVoucherSeriesForm(vsIndex).myType = " G"
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newVoucherSeriesForm(vsIndex))
                newVoucherSeriesForm(vsIndex).DGV.Focus()
                Me.Enabled = False
            Else
                ' Clearing mySeriesPay mirrors the receipt branch, so a field answered NO carries
                ' no series.
                lblPayment.Text = String.Empty
                mySeriesPay = String.Empty
                Me.txtTfJournal.Focus()
            End If
        End If

        If e.KeyCode = Keys.Up Then
            Me.txtTfReceipt.Focus()
        End If
    End Sub

    Private Sub txtTfJournal_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTfJournal.KeyDown
        Dim ch As Integer = e.KeyCode
        setupmodule.ChangeTextForAll(Me, ch, txtTfJournal, "YES,NO")
        If ch = 13 Then
            If Setting.AccSereis_Jour = "Y" And txtTfJournal.Text = "YES" Then
                vsIndex += 1
                newVoucherSeriesForm(vsIndex) = New VoucherSeriesForm
                newVoucherSeriesForm(vsIndex).meLoadAs = "multi"
                newVoucherSeriesForm(vsIndex).meLoadFrom = Me.Name
                newVoucherSeriesForm(vsIndex).myBook = "J"
                newVoucherSeriesForm(vsIndex).myType = " Z"
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newVoucherSeriesForm(vsIndex))
                newVoucherSeriesForm(vsIndex).DGV.Focus()
                Me.Enabled = False
            Else
                lblJournal.Text = String.Empty
                mySeriesJur = String.Empty
                Me.txtTfCrNote.Focus()
            End If
        End If

        If e.KeyCode = Keys.Up Then
            Me.txtTfPayment.Focus()
        End If
    End Sub

    Private Sub txtTfCrNote_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTfCrNote.KeyDown
        Dim ch As Integer = e.KeyCode
        setupmodule.ChangeTextForAll(Me, ch, txtTfCrNote, "YES,NO")
        If ch = 13 Then
            If Setting.AccSereis_Cred = "Y" And txtTfCrNote.Text = "YES" Then
                vsIndex = vsIndex + 1
                newVoucherSeriesForm(vsIndex) = New VoucherSeriesForm
                newVoucherSeriesForm(vsIndex).meLoadAs = "multi"
                newVoucherSeriesForm(vsIndex).meLoadFrom = Me.Name
                newVoucherSeriesForm(vsIndex).myBook = "E"
                newVoucherSeriesForm(vsIndex).myType = " F"
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newVoucherSeriesForm(vsIndex))
                newVoucherSeriesForm(vsIndex).DGV.Focus()
                Me.Enabled = False
            Else
                lblCredit.Text = String.Empty
                mySeriesCr = String.Empty
                Me.txtTfDrNote.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            Me.txtTfJournal.Focus()
        End If
    End Sub

    Private Sub txtTfDrNote_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTfDrNote.KeyDown
        Dim ch As Integer = e.KeyCode
        setupmodule.ChangeTextForAll(Me, ch, txtTfDrNote, "YES,NO")
        If ch = 13 Then
            ' The debit note field is the last in the chain, so its Else branch below moves focus
            ' to btnExport instead of another field.
            If Setting.AccSereis_Debt = "Y" And txtTfDrNote.Text = "YES" Then
                vsIndex += 1
                newVoucherSeriesForm(vsIndex) = New VoucherSeriesForm
                newVoucherSeriesForm(vsIndex).meLoadAs = "multi"
                newVoucherSeriesForm(vsIndex).meLoadFrom = Me.Name
                newVoucherSeriesForm(vsIndex).myBook = "D"
                newVoucherSeriesForm(vsIndex).myType = " B"
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newVoucherSeriesForm(vsIndex))
                newVoucherSeriesForm(vsIndex).DGV.Focus()
                Me.Enabled = False
            Else
                lblDebit.Text = String.Empty
                mySeriesDr = String.Empty
                Me.btnExport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            Me.txtTfCrNote.Focus()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all four buttons, so sender is used late-bound. The focused button is
    ''' drawn white on blue.
    ''' </summary>
    Private Sub btnPreviewReport_Enter(sender As Object, e As EventArgs) Handles btnImport.Enter, btnExport.Enter, Button2.Enter, btnCancelReort.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    ''' <summary>
    ''' Leave restores blue text on white, so only the focused button stays highlighted.
    ''' </summary>
    Private Sub btnPreviewReport_Leave(sender As Object, e As EventArgs) Handles btnImport.Leave, btnExport.Leave, Button2.Leave, btnCancelReort.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Export uses the series variables that the field handlers filled or cleared.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Export_Transaction()
    End Sub
    ''' <summary>
    ''' Both buttons close this form together with ReportShadowForm and hand control back to
    ''' mainform.
    ''' </summary>
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click, Button2.Click
        Me.Close()
        ReportShadowForm.Close()
        ' mainform is re-enabled before Activate and Focus, because a disabled form cannot take
        ' focus.
        mainform.Enabled = True
        loadframe()
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub
End Class
