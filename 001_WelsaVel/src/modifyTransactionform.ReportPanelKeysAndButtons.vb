' Drives the report panel of the transaction list by keyboard. Each field's KeyDown handler sends
' Enter forward and Up backward along a fixed chain: date range, number range, format and option
' fields, filters, remark, and finally the preview button. Most of these handlers also pass the
' key and a comma-separated option list to ChangeTextForAll. A filter set to "Selected" opens a
' multiselect list form over a shadow form and disables this form while that list is open. The
' toolbar picture buttons open the multi-print, report and detail views, or a QR code for the
' current grid row. GET_FromToNo expands a start and end entry number into a quoted,
' comma-separated list of every number between them.
Imports WelsaVel.admin
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.Configuration
Imports System.Data.Sql
Imports Microsoft.VisualBasic.FileIO
Imports WelsaVel.Item
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The flag is cleared before moving focus, so only code that runs during the Focus call can
    ''' set it back to True. If nothing does, focus returns here and the user stays on the From
    ''' date.
    ''' </summary>
    Private Sub txtRepDateFrom_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRepDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            dateValidated = False
            txtRepDateTo.Focus()
            If dateValidated = False Then
                txtRepDateFrom.Focus()
                Return
            End If
        ElseIf e.KeyCode = Keys.Up Then
            txtSelected.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Uses the same cleared-flag check as the From date. A failed To date keeps focus here;
    ''' otherwise focus goes on to the number range.
    ''' </summary>
    Private Sub txtRepDateTo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRepDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            dateValidated = False
            txtNumberFrom.Focus()
            If dateValidated = False Then
                txtRepDateTo.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtRepDateFrom.Focus()
        End If
    End Sub
    Private Sub txtNumberFrom_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNumberFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' An empty start number skips the end-number box, since a range without a start has
            ' nothing to expand.
            If txtNumberFrom.Text.ToString.Length > 0 Then
                txtNumberTo.Focus()
            Else
                txtFormatReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtRepDateTo.Focus()
    End Sub
    Private Sub txtNumberTo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNumberTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtFormatReport.Focus()
        End If
        If e.KeyCode = Keys.Up Then txtNumberFrom.Focus()
    End Sub

    ''' <summary>
    ''' The key is handed to ChangeTextForAll before the Enter check, so any change it makes to the
    ''' format text happens first. The later fields read this format text to build their own option
    ''' lists.
    ''' </summary>
    Private Sub txtFormatReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFormatReport.KeyDown
        Dim rKeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, rKeyCode, txtFormatReport, "Summary,Party Summary,Party Register,Dispatch Summary,Register,Transport Details,Summary with QTY,Bill-Group-Product Wise,Summary 2 Col")
        If (Keys.Return = rKeyCode) Then
            txtCashCreditReport.Focus()
        End If
        If e.KeyCode = Keys.Up Then txtNumberTo.Focus()
    End Sub
    Private Sub txtCashCreditReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCashCreditReport.KeyDown
        Dim rKeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, rKeyCode, txtCashCreditReport, "Both,Cash,Credit")
        If (Keys.Return = rKeyCode) Then
            txtItemsReport.Focus()
        End If
        If e.KeyCode = Keys.Up Then txtFormatReport.Focus()
    End Sub
    Private Sub txtItemReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtItemsReport.KeyDown
        Dim rKeyCode As Integer = e.KeyCode
        ' The "Batch" choice is offered only when the format is Party Summary or Party Register.
        ' For any other format the list is just No and Yes.
        ChangeTextForAll(Me, rKeyCode, txtItemsReport, IIf(txtFormatReport.Text = "Party Summary" Or txtFormatReport.Text = "Party Register", "No,Yes,Batch", "No,Yes"))

        If (Keys.Return = rKeyCode) Then
            txtOrderReport.Focus()
        End If
        If e.KeyCode = Keys.Up Then txtCashCreditReport.Focus()
    End Sub
    Private Sub txtOrderReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtOrderReport.KeyDown
        Dim rKeyCode As Integer = e.KeyCode
        ' The COMPANY ordering choice exists only for the Dispatch Summary format.
        If txtFormatReport.Text = "Dispatch Summary" Then
            ChangeTextForAll(Me, rKeyCode, txtOrderReport, "Date,Party,Station,Status,COMPANY")
        Else
            ChangeTextForAll(Me, rKeyCode, txtOrderReport, "Date,Party,Station,Status")
        End If

        If (Keys.Return = rKeyCode) Then
            txtTotalReport.Focus()
        End If
        If e.KeyCode = Keys.Up Then txtItemsReport.Focus()
    End Sub
    Private Sub txtTotalReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTotalReport.KeyDown
        Dim rKeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, rKeyCode, txtTotalReport, "No,Yes")
        If (Keys.Return = rKeyCode) Then
            txtPartyReport.Focus()
        End If
        If e.KeyCode = Keys.Up Then txtOrderReport.Focus()
    End Sub
    Private Sub txtPartyReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPartyReport.KeyDown
        Dim rKeyCode As Integer = e.KeyCode

        ' The Enter branch reads the text before ChangeTextForAll sees the key at the end of the
        ' handler. The choice between "Selected" and "All" therefore acts on the value shown when
        ' Enter is pressed. The city, area, route, salesman and company handlers follow the same
        ' order.
        If (Keys.Return = rKeyCode) Then
            If txtPartyReport.Text = "Selected" Then
                ' The transaction types S, R, W, O, L and V pick one filter code when
                ' Setting.Realcust is "Y"; every other type picks the other code. When Realcust is
                ' not "Y", both branches pass "All" to saveformload.
                If modMDIStype(mTFind) = "S" Or modMDIStype(mTFind) = "R" Or modMDIStype(mTFind) = "W" Or modMDIStype(mTFind) = "O" Or modMDIStype(mTFind) = "L" Or modMDIStype(mTFind) = "V" Then
                    If Setting.Realcust = "Y" Then
                        real = "C6"
                    Else
                        real = "All"
                    End If
                Else
                    If Setting.Realcust = "Y" Then
                        real = "D31"
                    Else
                        real = "All"
                    End If
                End If

                ' Closing and reshowing the shadow form puts it up fresh behind the list that is
                ' about to open.
                ShadowForm.Close()
                ShadowForm.Show()
                ' Each party selection takes the next free slot in newLedgerForm, so ledIndex
                ' grows by one on every selection. It is not reset here.
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "multiselect"
                ' The ledger list is told it was opened from this form's report panel in
                ' multiselect mode. It is handed txtCityReport as the control to focus next, and
                ' this form stays disabled until the list gives control back.
                newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString & "Report"
                newLedgerForm(ledIndex).meFocusTo = txtCityReport
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                Me.Enabled = False

            Else
                txtCityReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtTotalReport.Focus()
        ChangeTextForAll(Me, rKeyCode, txtPartyReport, "All,Selected")

    End Sub
    Private Sub txtCityReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCityReport.KeyDown
        Dim rKeyCode As Integer = e.KeyCode
        If (Keys.Return = rKeyCode) Then
            If txtCityReport.Text = "Selected" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                StationForm.meLoadAs = "multiselect"
                StationForm.meLoadFrom = Me.Name.ToString & "Report"
                ' The station list is given txtAreaRerpot as its next focus, matching the Enter
                ' chain of the "All" branch.
                StationForm.meFocusTo = txtAreaRerpot
                ShadowForm3.ShadoAlign(StationForm)
                StationForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtAreaRerpot.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtPartyReport.Focus()
        ChangeTextForAll(Me, rKeyCode, txtCityReport, "All,Selected")

    End Sub
    Private Sub txtAreaReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtAreaRerpot.KeyDown
        Dim rKeyCode As Integer = e.KeyCode

        If (Keys.Return = rKeyCode) Then
            If txtAreaRerpot.Text = "Selected" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                ' Unlike the party and city lists, the area, route and salesman lists get no
                ' meFocusTo from these handlers.
                AreaListForm.meLoadAs = "multiselect"
                AreaListForm.meLoadFrom = Me.Name.ToString & "Report"
                ShadowForm2.ShadoAlign(AreaListForm)
                AreaListForm.DGV.Focus()
                Me.Enabled = False
            Else

                txtRoutReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtCityReport.Focus()
        ChangeTextForAll(Me, rKeyCode, txtAreaRerpot, "All,Selected")

    End Sub
    Private Sub txtRoutReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRoutReport.KeyDown
        Dim rKeyCode As Integer = e.KeyCode
        If (Keys.Return = rKeyCode) Then
            If txtRoutReport.Text = "Selected" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                RouteListForm.meLoadAs = "multiselect"
                RouteListForm.meLoadFrom = Me.Name.ToString & "Report"
                ShadowForm2.ShadoAlign(RouteListForm)
                RouteListForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtMrReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtAreaRerpot.Focus()
        ChangeTextForAll(Me, rKeyCode, txtRoutReport, "All,Selected")

    End Sub
    Private Sub txtMrReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtMrReport.KeyDown
        Dim rKeyCode As Integer = e.KeyCode

        If (Keys.Return = rKeyCode) Then
            If txtMrReport.Text = "Selected" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                SalesManForm.meLoadAs = "multiselect"
                SalesManForm.meLoadFrom = Me.Name.ToString() & "Report"
                ShadowForm3.ShadoAlign(SalesManForm)
                SalesManForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtCompReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtRoutReport.Focus()
        ChangeTextForAll(Me, rKeyCode, txtMrReport, "All,Selected")

    End Sub
    Private Sub txtCompReport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCompReport.KeyDown
        Dim rKeyCode As Integer = e.KeyCode

        If (Keys.Return = rKeyCode) Then
            If txtCompReport.Text = "Selected" Then
                ' This form is disabled before the group list is shown. The empty-list check below
                ' can then restore it straight away.
                Me.Enabled = False
                ShadowForm2.Close()
                ShadowForm2.Show()
                ItemGroupListForm.loadFor = "selectgroup"
                ItemGroupListForm.meCallFrom = Me.Name
                ShadowForm2.ShadoAlign(ItemGroupListForm)
                ItemGroupListForm.DGV.Focus()
                ' With no groups to pick, the list and shadow are closed at once and this form is
                ' re-enabled. Focus then goes to the search panel's txtDateFrom, not to a report
                ' field.
                If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                    ItemGroupListForm.Close()
                    ShadowForm2.Close()
                    Me.Enabled = True
                    txtDateFrom.Focus()
                End If
            Else
                txtRemarkCond.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then txtMrReport.Focus()
        ChangeTextForAll(Me, rKeyCode, txtCompReport, "All,Selected")

    End Sub
    Private Sub txtRemarkCond_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRemarkCond.KeyDown
        Dim rKeyCode As Integer = e.KeyCode
        ChangeTextForAll(Me, rKeyCode, txtRemarkCond, "Not Req.,Exact,In Start,Any Where,Item Rem")
        If (Keys.Return = rKeyCode) Then

            ' Any match mode other than "Not Req." needs remark text, so focus goes to txtRemark
            ' first. Otherwise the remark box is skipped.
            If txtRemarkCond.Text <> "Not Req." Then
                txtRemark.Focus()
            Else
                btnPreviewReport.Focus()
            End If


        End If
        If e.KeyCode = Keys.Up Then txtCompReport.Focus()
    End Sub
    Private Sub txtRemark_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRemark.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnPreviewReport.Focus()

        End If
        If e.KeyCode = Keys.Up Then txtRemarkCond.Focus()
    End Sub
    ''' <summary>
    ''' The grid and search panel are disabled while the multi-print panel is up. The format name
    ''' box is loaded only when Setting.PrintFormatAsk is "Y"; otherwise it and its label are
    ''' hidden.
    ''' </summary>
    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click
        DGV.Enabled = False
        panelSearch.Enabled = False
        shado("multiPrint")
        If Setting.PrintFormatAsk = "Y" Then
            loadFormatName_Transaction()
        Else
            lblMultiPrintFormatHed.Visible = False
            txtFormatName.Visible = False
        End If
        txtMultiPrint.Focus()
    End Sub
    Private Sub pbReport_Click(sender As Object, e As EventArgs) Handles pbReport.Click
        panelSearch.Enabled = False
        DGV.Enabled = False
        ' The division gives a Double that is rounded to an Integer. A 1000-wide form and a
        ' 601-wide panel give 199.5, which becomes 200 under banker's rounding.
        panelControlReport.Left = (Me.Width - panelControlReport.Width) / 2
        panelControlReport.Top = (Me.Height - panelControlReport.Height) / 2
        ' The report's date range starts as a copy of the search panel's range. Editing it here
        ' does not change the search dates.
        txtRepDateFrom.Text = txtDateFrom.Text
        txtRepDateTo.Text = txtDateTo.Text
        panelControlReport.Visible = True
        shado("report")
        txtRepDateFrom.Focus()
        ' SendKeys puts the caret at the start of the From date once it has focus.
        SendKeys.Send("{Home}")
    End Sub
    Private Sub pbDetail_Click(sender As Object, e As EventArgs) Handles pbDetail.Click
        If DGV.CurrentRow Is Nothing Then Exit Sub
        Me.Focus()
        Me.Enabled = False
        ShadowForm.Close()
        ShadowForm.Show()
        transaction_OtherDetailform.meLoadAs = "ModifyList"

        ' Voucher, entry number and date come from the selected grid row. Challan mode reads the
        ' challan and chdate columns; otherwise it reads vcn and date.
        transaction_OtherDetailform.myVoucher = DGV.Item("voucher", DGV.CurrentRow.Index).Value
        If meChallan = True Then
            transaction_OtherDetailform.myEntryno = DGV.Item("challan", DGV.CurrentRow.Index).Value
            transaction_OtherDetailform.myDate = DGV.Item("chdate", DGV.CurrentRow.Index).Value
        Else
            transaction_OtherDetailform.myEntryno = DGV.Item("vcn", DGV.CurrentRow.Index).Value
            transaction_OtherDetailform.myDate = DGV.Item("date", DGV.CurrentRow.Index).Value
        End If
        transaction_OtherDetailform.meChallan = meChallan
        ShadowForm.ShadoAlign(transaction_OtherDetailform)
        ' The detail form opens read-only, with its main panel disabled and its button panel
        ' shown, and the Modify button focused.
        transaction_OtherDetailform.panelMain.Enabled = False
        transaction_OtherDetailform.panelButton.Visible = True
        transaction_OtherDetailform.panelButton.Enabled = True
        transaction_OtherDetailform.btnModify.Focus()

    End Sub
    Private Sub PbQrCode_Click(sender As Object, e As EventArgs) Handles PbQrCode.Click
        If DGV.CurrentRow Is Nothing Then Exit Sub
        Me.Enabled = False
        PhotoViewerForm.meCallTo = Me
        PhotoViewerForm.MeFocusTo = DGV
        ' The QR text is MyQrCodeString plus "&am=" and the row's final amount. Val reads the
        ' leading number, so a value of "125.50" adds 125.5.
        PhotoViewerForm.Photo.Image = QrCode_Generator(MyQrCodeString & "&am=" & Val(DGV.Item("final", DGV.CurrentRow.Index).Value))
        ' ShowDialog is modal, so this handler waits until the viewer closes.
        PhotoViewerForm.ShowDialog()
    End Sub
    ''' <summary>
    ''' This one handler serves all four report buttons. Escape on any of them acts like the Cancel
    ''' button.
    ''' </summary>
    Private Sub btnCancelReort_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles btnCancelReort.KeyDown, btnPrintReport.KeyDown, btnPreviewReport.KeyDown, btnExportReport.KeyDown
        If e.KeyCode = Keys.Escape Then btnCancelReort_Click(btnCancelReort, New System.EventArgs)
    End Sub
    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        Do_Report("view")
    End Sub
    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
        Do_Report("print")
    End Sub
    ''' <summary>
    ''' Only the party, city, area, route and salesman filters go back to "All", with their stored
    ''' code lists cleared. Format, company, remark and the other option fields keep their values
    ''' for the next time the panel opens.
    ''' </summary>
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        txtPartyReport.Text = "All"
        myPartyCodeListReport = ""
        txtCityReport.Text = "All"
        myCityCodeListReport = ""
        txtAreaRerpot.Text = "All"
        myAreaCodeListReport = ""
        txtRoutReport.Text = "All"
        myRoutCodeListReport = ""
        txtMrReport.Text = "All"
        myMrCodeListReport = ""

        panelControlReport.Visible = False
        panelShadow.Visible = False
        panelSearch.Enabled = True
        DGV.Enabled = True
        DGV.Focus()

    End Sub
    ''' <summary>
    ''' Returns "'0'" followed by one quoted entry for each number from startno's numeric part up to
    ''' endno's numeric part. The prefix and zero-padding width come from startno, and
    ''' MySeries.Series goes in front of each entry. With startno "A007", endno "A010" and series
    ''' "X", the result is "'0','XA007','XA008','XA009','XA010'".
    ''' </summary>
    Public Function GET_FromToNo(ByVal startno As String, ByVal endno As String) As String
        Dim EndNumber As String = String.Empty
        Dim Ptr As String = String.Empty
        Dim ln As Int16 = 0
        Dim a(10) As Int16
        Dim t As Int16
        Dim I As Integer
        Dim J As Integer
        ' The list starts with '0', so the result is never empty, even when the range holds no
        ' numbers.
        EndNumber = "'0'"
        Dim strTemp As String = String.Empty
        Dim i1 As Integer = 0
        ' A missing series is treated as an empty prefix before it is joined to each entry.
        If MySeries.Series = Nothing Then
            MySeries.Series = ""
        End If
        ln = Len(endno)
        Ptr = endno
        ' Each slot holds the 1-based position of the first occurrence of one digit, or 0 when
        ' that digit is absent. For "A010", '0' is at 2 and '1' is at 3.
        a(0) = InStr(1, Ptr, "0")
        a(1) = InStr(1, Ptr, "1")
        a(2) = InStr(1, Ptr, "2")
        a(3) = InStr(1, Ptr, "3")
        a(4) = InStr(1, Ptr, "4")
        a(5) = InStr(1, Ptr, "5")
        a(6) = InStr(1, Ptr, "6")
        a(7) = InStr(1, Ptr, "7")
        a(8) = InStr(1, Ptr, "8")
        a(9) = InStr(1, Ptr, "9")
        ' This is an ascending sort, so absent digits (0) come first and the real positions
        ' follow.
        For I = 0 To 9
            For J = I To 9
                If a(I) > a(J) Then
                    t = a(I)
                    a(I) = a(J)
                    a(J) = t
                End If
            Next
        Next
        ' The first non-zero slot is the earliest digit position anywhere in the string. For
        ' "A010" that is 2.
        For I = 0 To 9
            If a(I) > 0 Then
                a(0) = a(I)
                Exit For
            End If
        Next
        If a(0) = 0 Then
            a(0) = ln + 1
        End If
        ' The numeric part runs from the first digit to the end. Val stops at the first non-digit,
        ' so "A12B" gives 12. An end number with no digit counts as 0; startno needs a digit, or
        ' a(0) stays 0 and Mid is called with a start of 0.
        i1 = Val(Mid(Trim(Ptr), a(0), ln - a(0) + 1))
        ln = Len(Mid(Trim(Ptr), a(0), ((ln - a(0)) + 1)))
        i1 = Val(i1)
        Ptr = startno
        ln = Len(startno)
        a(0) = InStr(1, Ptr, "0")
        a(1) = InStr(1, Ptr, "1")
        a(2) = InStr(1, Ptr, "2")
        a(3) = InStr(1, Ptr, "3")
        a(4) = InStr(1, Ptr, "4")
        a(5) = InStr(1, Ptr, "5")
        a(6) = InStr(1, Ptr, "6")
        a(7) = InStr(1, Ptr, "7")
        a(8) = InStr(1, Ptr, "8")
        a(9) = InStr(1, Ptr, "9")
        For I = 0 To 9
            For J = I To 9
                If a(I) > a(J) Then
                    t = a(I)
                    a(I) = a(J)
                    a(J) = t
                End If
            Next
        Next
        For I = 0 To 9
            If a(I) > 0 Then
                a(0) = a(I)
                Exit For
            End If
        Next
        ' This gives the start value and the width of its digit run. For "A007" the value is 7 and
        ' ln is 3, and ln then pads every generated number.
        Dim J1 As Integer = Val(Mid(Trim(Ptr), a(0), ln - a(0) + 1))
        ln = Len(Mid(Trim(Ptr), a(0), ((ln - a(0)) + 1)))
        ' If the start value is greater than the end value, the loop never runs and only "'0'" is
        ' returned.
        For J = J1 To i1
            ' Any characters before startno's first digit become the fixed prefix. endno's own
            ' prefix is never used.
            If (a(0) > 1) Then
                ' Format with a string of ln zeros pads J to at least ln digits. For example, 8
                ' becomes "008", while 1000 stays "1000".
                strTemp = Mid(Trim(Ptr), 1, a(0) - 1) & Format(Val(J), New String("0", ln))
                ' Single quotes are doubled so each value stays a valid quoted SQL string literal.
                EndNumber = EndNumber & "," & "'" & Replace(MySeries.Series & strTemp, "'", "''") & "'"
            Else
                strTemp = Format(Val(J), New String("0", ln))
                EndNumber = EndNumber & "," & "'" & Replace(MySeries.Series & strTemp, "'", "''") & "'"
            End If
        Next
        Return EndNumber
    End Function

End Class
