' Runs the report form's output actions and the report itself. The Excel and Email buttons store
' the output mode in print, then either hand control to a series picker or a sale/purchase ledger
' picker, or call Report directly. Report copies the filter text boxes into the rep* fields and
' expands a bill-number range through GET_FromToNo. It then dispatches by myReportType and
' repFormat. A wait form stays up while the report runs.
Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits System.Windows.Forms.Form


    Private Sub btnExcel_Click(sender As System.Object, e As System.EventArgs) Handles btnExcel.Click
        ' The mode is kept in the shared print field, so it is still set after this handler
        ' returns on either picker path.
        print = "excel"
        ' Series selection wins: for a sale report with series sales enabled, MultiSeriesForm
        ' opens instead of Report, and this handler leaves this form disabled.
        If Setting.Series_Sale = "Y" And myReportFor = "sale" Then
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = Me.Name
            MultiSeriesForm.meLoadFrom = Me.Name
            MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = txtDateFrom
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()

        ElseIf myReportType = "billwise" And repFormat = "Tax Register" Then
            Me.Enabled = False
            unloadframe()
            ShadowForm3.Close()
            ShadowForm3.Show()
            SalePurchaseLedgerListForm.meLoadFrom = Me.Name
            SalePurchaseLedgerListForm.meLoadAs = "multiselect"
            If myReportFor = "sale" Then
                SalePurchaseLedgerListForm.meLoadFor = "sale"
            Else
                SalePurchaseLedgerListForm.meLoadFor = "purchase"
            End If
            ShadowForm3.ShadoAlign(SalePurchaseLedgerListForm)
            SalePurchaseLedgerListForm.DGV.Focus()
        Else
            Report(print)
        End If
    End Sub

    Private Sub btnEmail_Click(sender As System.Object, e As System.EventArgs) Handles btnEmail.Click
        ' Mirrors btnExcel_Click step for step; only the mode string differs.
        print = "email"
        If Setting.Series_Sale = "Y" And myReportFor = "sale" Then
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = Me.Name
            MultiSeriesForm.meLoadFrom = Me.Name
            MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = txtDateFrom
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()

        ElseIf myReportType = "billwise" And repFormat = "Tax Register" Then
            Me.Enabled = False
            unloadframe()
            ShadowForm3.Close()
            ShadowForm3.Show()
            SalePurchaseLedgerListForm.meLoadFrom = Me.Name
            SalePurchaseLedgerListForm.meLoadAs = "multiselect"
            If myReportFor = "sale" Then
                SalePurchaseLedgerListForm.meLoadFor = "sale"
            Else
                SalePurchaseLedgerListForm.meLoadFor = "purchase"
            End If
            ShadowForm3.ShadoAlign(SalePurchaseLedgerListForm)
            SalePurchaseLedgerListForm.DGV.Focus()
        Else
            Report(print)
        End If
    End Sub

    Private Sub btnCancelReort_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelReort.Click
        Me.Close()
        ' The main form is re-enabled only after this form and its shadow close, then focus
        ' returns to its first button.
        ReportShadowForm.Close()
        mainform.Enabled = True

        loadframe()
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    ''' <summary>
    ''' Expands a bill-number range into a comma-separated list of quoted numbers. Each number is
    ''' split at its first digit, and startno's prefix is kept. The tail counts from startno's value
    ''' to endno's, zero-padded to startno's tail width, with mySeries prepended and single quotes
    ''' doubled. Example: "A001" to "A003" with no series gives '0','A001','A002','A003'. The list
    ''' always starts with '0', and a start above the end yields just '0'.
    ''' </summary>
    Public Function GET_FromToNo(startno As String, endno As String) As String
        Dim QTR As String = String.Empty
        Dim B As String
        Dim L As Int16
        Dim P(10) As Int16
        Dim T As Int16
        Dim S As String = String.Empty
        Dim fronum, tonum As Integer
        fronum = 0

        QTR = "'0'"
        If mySeries = Nothing Then
            mySeries = ""
        End If
        L = Len(endno)
        B = endno
        ' Each entry is the 1-based position of that digit's first occurrence, or 0 if absent; the
        ' sort and scan below leave the earliest digit position in P(0).
        P(0) = InStr(1, B, "0")
        P(1) = InStr(1, B, "1")
        P(2) = InStr(1, B, "2")
        P(3) = InStr(1, B, "3")
        P(4) = InStr(1, B, "4")
        P(5) = InStr(1, B, "5")
        P(6) = InStr(1, B, "6")
        P(7) = InStr(1, B, "7")
        P(8) = InStr(1, B, "8")
        P(9) = InStr(1, B, "9")
        Dim I As Integer
        For I = 0 To 9
            Dim J As Integer
            For J = I To 9
                If P(I) > P(J) Then
                    T = P(I)
                    P(I) = P(J)
                    P(J) = T
                End If
            Next J
        Next I
        Dim K As Integer
        For K = 0 To 9
            If P(K) > 0 Then
                P(0) = P(K)
                Exit For
            End If
        Next K
        ' With no digit in endno, the tail starts past the end, so Mid returns an empty string and
        ' the upper bound becomes 0.
        If P(0) = 0 Then
            P(0) = L + 1
        End If
        Dim TEMP As Double
        TEMP = Val(Mid(Trim(B), P(0), L - P(0) + 1))
        L = Len(Mid(Trim(B), P(0), L - P(0) + 1))
        ' Despite its name, fronum holds the upper bound, taken from endno.
        fronum = Val(TEMP)
        ''''''''''  To Number'''
        L = Len(startno)
        B = startno
        P(0) = InStr(1, B, "0")
        P(1) = InStr(1, B, "1")
        P(2) = InStr(1, B, "2")
        P(3) = InStr(1, B, "3")
        P(4) = InStr(1, B, "4")
        P(5) = InStr(1, B, "5")
        P(6) = InStr(1, B, "6")
        P(7) = InStr(1, B, "7")
        P(8) = InStr(1, B, "8")
        P(9) = InStr(1, B, "9")
        Dim U As Integer
        For U = 0 To 9
            Dim o As Integer
            For o = U To 9
                If P(U) > P(o) Then
                    T = P(U)
                    P(U) = P(o)
                    P(o) = T
                End If
            Next o
        Next U
        Dim w As Integer
        For w = 0 To 9
            If P(w) > 0 Then
                P(0) = P(w)
                Exit For
            End If
        Next w
        Dim TEMP1 As Double
        TEMP1 = Val(Mid(Trim(B), P(0), L - P(0) + 1))
        ' L becomes the width of startno's numeric tail, which fixes the zero padding of every
        ' generated number; for "A001" L is 3.
        L = Len(Mid(Trim(B), P(0), L - P(0) + 1))
        tonum = Val(TEMP1)
        ' Val stops at the first non-digit, so a tail such as "12B" counts as 12.
        For i = tonum To fronum
            If P(0) > 1 Then
                S = Mid(Trim(B), 1, P(0) - 1) & Format(Val(i), New String("0"c, L))
                QTR = QTR & ",'" & Replace(mySeries & S, "'", "''") & "'"
            Else
                S = Format(Val(i), New String("0"c, L))
                QTR = QTR & ",'" & Replace(mySeries & S, "'", "''") & "'"
            End If

        Next

        Return QTR
    End Function

    Public Sub Report(ByVal pp As String)
        Me.Enabled = False
        Try
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()

        ' Convert.ToDateTime throws on an unparseable date; Finally still closes the wait form and
        ' re-enables the form, but the filter resets after End Try are skipped.
        repDateFrom = Format(Convert.ToDateTime(txtDateFrom.Text), "dd-MM-yyyy")
        repDateTo = Format(Convert.ToDateTime(txtDateTo.Text), "dd-MM-yyyy")
        repNoFrom = txtNumberFrom.Text
        repNoTo = txtNumberTo.Text
        ' A blank From number means no bill-number filter, and the To number is then ignored.
        If repNoFrom.ToString.Length > 0 Then
            repNoFromTO = GET_FromToNo(repNoFrom, repNoTo)
        Else
            repNoFromTO = String.Empty
        End If
        repItem = txtItemsReport.Text
        repStatus = txtCashCreditReport.Text
        repOrder = txtOrderReport.Text
        repTotal = txtTotalReport.Text
        repFormat = txtFormatReport.Text

        ' Any other myReportType runs no report, yet the filters below are still reset.
        If myReportType = "daywise" Then
            Report_DayWise(pp)
        ElseIf myReportType = "monthwise" Then
            Report_MonthWise(pp)
        ElseIf myReportType = "billwise" Then
            If repFormat = "Dispatch Summary" Then
                Report_BillWiseDispatch(pp)
            ElseIf repFormat = "Tax Register" Then
                Report_BillWiseTaxRegister(pp)
            Else
                Report_BillWise(pp)
            End If
        End If

        Finally
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        End Try
        ' After each completed run, the party, city, area, route, MR and operator filters go back
        ' to All. The next report is unfiltered unless they are chosen again.
        txtPartyReport.Text = "All"
        myPartyCodeList = ""
        txtCityReport.Text = "All"
        myCityCodeList = ""
        txtAreaRerpot.Text = "All"
        myAreaCodeList = ""
        txtRoutReport.Text = "All"
        myRoutCodeList = ""
        txtMrReport.Text = "All"
        myMrId = ""
        txtOperator.Text = "All"
        myOperatorList = ""
        ' Only print and excel refocus the From date; email leaves focus where it is.
        If pp = "print" Or pp = "excel" Then
            txtDateFrom.Focus()
        End If
    End Sub

End Class
