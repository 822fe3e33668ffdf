' Handles the email and cancel buttons of the daily discount statement form, builds the quoted
' number list for a number-range filter, and runs the selected report. The print field links the
' parts: btnEmail_Click sets it to "email", and Report reads it at the end to decide whether to
' re-enable the form. Report fills the rep* fields before dispatching on myReportType, and
' GET_FromToNo turns the From and To numbers into a comma-separated list of quoted values.
Imports WelsaVel.setupmodule
Partial Public Class DailyDiscountStatementForm
    Inherits System.Windows.Forms.Form

    Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click
        ' Report re-enables the form only when print is "excel" or "print", so on this path the
        ' form stays disabled after Report returns.
        print = "email"
        ' Series selection takes priority, so the store and item group pickers are never reached
        ' when Series_Sale is "Y".
        If Setting.Series_Sale = "Y" Then
            Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = Name
            MultiSeriesForm.meLoadFrom = Name
            MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = txtDateFrom
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
            Exit Sub
        End If

        ' Any store other than "01" gets the store picker, which returns focus to
        ' btnPreviewReport.
        If Setting.Store <> "01" Then
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiStoreForm.meLoadAs = "DailyDiscountStatementForm"
            MultiStoreForm.meCallTo = Me
            MultiStoreForm.meFocusTo = btnPreviewReport
            ShadowForm3.ShadoAlign(MultiStoreForm)
            MultiStoreForm.DGV.Focus()
            ' With no stores to choose from, the picker and its shadow are closed again.
            If MultiStoreForm.DGV.Rows.Count <= 0 Then
                ShadowForm3.Close()
                MultiStoreForm.Close()
                Exit Sub
            End If
        Else
            ' Store "01" goes to item group selection instead.
            Enabled = False
            ShadowForm2.Close()
            ShadowForm2.Show()
            ItemGroupListForm.loadFor = "selectgroup"
            ItemGroupListForm.meCallFrom = Me.Name
            ShadowForm2.ShadoAlign(ItemGroupListForm)
            ItemGroupListForm.DGV.Focus()
            ' An empty group list re-enables this form, because no selection can follow.
            If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                ItemGroupListForm.Close()
                Enabled = True
                txtDateFrom.Focus()
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' The main form is re-enabled and focused after this form and its report shadow close.
    ''' </summary>
    Private Sub btnCancelReort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelReort.Click
        Me.Close()
        ReportShadowForm.Close()
        mainform.Enabled = True
        loadframe()
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    ''' <summary>
    ''' Returns "'0'" followed by each number from startno to endno. Each number keeps startno's
    ''' prefix and is zero-padded to the width of startno's digits. For example, "A005" to "A007"
    ''' with an empty mySeries gives "'0','A005','A006','A007'".
    ''' </summary>
    Function GET_FromToNo(ByVal startno As String, ByVal endno As String) As String

        Dim uprbound As Short
        Dim check As String
        Dim z As Integer
        Dim i, j, k As Integer
        Dim swap As Short
        Dim fs As String = String.Empty
        GET_FromToNo = String.Empty
        z = 0
        ' The leading "'0'" keeps the list from being empty, for example when the start number is
        ' greater than the end number.
        GET_FromToNo = "'0'"
        If mySeries = Nothing Then mySeries = ""
        uprbound = Len(endno)
        check = endno
        Dim key(10) As Short
        ' InStr gives the 1-based position of each digit's first occurrence, or 0 when that digit
        ' is absent.
        key(0) = InStr(1, check, "0")
        key(1) = InStr(1, check, "1")
        key(2) = InStr(1, check, "2")
        key(3) = InStr(1, check, "3")
        key(4) = InStr(1, check, "4")
        key(5) = InStr(1, check, "5")
        key(6) = InStr(1, check, "6")
        key(7) = InStr(1, check, "7")
        key(8) = InStr(1, check, "8")
        key(9) = InStr(1, check, "9")
        ' An ascending sort moves the zeros for absent digits to the front.
        For j = 0 To 9
            For k = j To 9
                If key(j) > key(k) Then
                    swap = key(j)
                    key(j) = key(k)
                    key(k) = swap
                End If
            Next
        Next
        ' The first nonzero position is where the earliest digit of any kind starts, so key(0)
        ' marks the start of the numeric part.
        For j = 0 To 9
            If key(j) > 0 Then
                key(0) = key(j)
                Exit For
            End If
        Next
        Dim str As Object
        Dim stx As Object
        ' Val reads only the leading digits of the suffix, so "12A" yields 12.
        str = Val(Mid(Trim(check), key(0), uprbound - key(0) + 1))
        uprbound = Len(Mid(Trim(check), key(0), uprbound - key(0) + 1))
        z = Val(str)
        uprbound = Len(startno)
        check = startno
        key(0) = InStr(1, check, "0")
        key(1) = InStr(1, check, "1")
        key(2) = InStr(1, check, "2")
        key(3) = InStr(1, check, "3")
        key(4) = InStr(1, check, "4")
        key(5) = InStr(1, check, "5")
        key(6) = InStr(1, check, "6")
        key(7) = InStr(1, check, "7")
        key(8) = InStr(1, check, "8")
        key(9) = InStr(1, check, "9")
        For i = 0 To 9
            For j = i To 9
                If key(i) > key(j) Then
                    swap = key(i)
                    key(i) = key(j)
                    key(j) = swap
                End If
            Next
        Next
        For i = 0 To 9
            If key(i) > 0 Then
                key(0) = key(i)
                Exit For
            End If
        Next
        stx = Val(Mid(Trim(check), key(0), uprbound - key(0) + 1))
        ' The width of the start number's digits sets the zero padding, so "A005" pads to three
        ' digits.
        uprbound = Len(Mid(Trim(check), key(0), uprbound - key(0) + 1))
        For i = CInt(Val(stx)) To z

            If key(0) > 1 Then
                ' Any characters before the first digit of startno are kept as a prefix on every
                ' generated number.
                fs = Mid(Trim(check), 1, key(0) - 1) & Format(Val(i), New String("0"c, uprbound))
                GET_FromToNo = GET_FromToNo & "," & "'" & mySeries & fs & "'"
            Else
                fs = Format(Val(i), New String("0"c, uprbound))
                GET_FromToNo = GET_FromToNo & "," & "'" & mySeries & fs & "'"
            End If
        Next
    End Function
    Public Sub Report(ByVal pp As String)
        Enabled = False
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Refresh()

        ' Taking only the date part drops the time part, so the range compares whole days.
        repDateFrom = Convert.ToDateTime(txtDateFrom.Text).Date
        repDateTo = Convert.ToDateTime(txtDateTo.Text).Date


        repNoFrom = txtNumberFrom.Text
        repNoTo = txtNumberTo.Text

        ' A range filter is built only when From is filled and To contains a digit. Otherwise no
        ' range filter is used.
        If repNoFrom.ToString.Length > 0 AndAlso repNoTo.ToString.IndexOfAny("0123456789".ToCharArray()) >= 0 Then
            repNoFromTO = GET_FromToNo(repNoFrom, repNoTo)
        Else
            repNoFromTO = String.Empty
        End If

        repItem = txtItemsReport.Text
        repOrder = txtOrderReport.Text
        repTotal = txtTotalReport.Text
        repFormat = txtFormatReport.Text

        ' An unrecognised report type produces no report, but the filters below are still reset.
        If myReportType = "itemsummary" Then
            Report_ItemSummary(pp)
        ElseIf myReportType = "partysummary" Then
            Report_PartySummary(pp)
        ElseIf myReportType = "billsummary" Then
            Report_BillSummary(pp)
        ElseIf myReportType = "billdiscount" Then
            Report_BillDetail(pp)
        ElseIf myReportType = "billtotalsummary" Then
            Report_BillTotalSummary(pp)
        End If

        pleasewaitform.Close()
        WaitShadow.Close()
        ' The party, city, area, route and MR filters return to "All" after every run, so each
        ' report starts unfiltered.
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

        If (print = "excel" Or print = "print") Then
            Focus()
            Enabled = True
            txtDateFrom.Focus()
        End If

    End Sub
End Class
