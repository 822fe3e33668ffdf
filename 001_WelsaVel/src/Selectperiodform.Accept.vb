' Collects a period as two dd-MM-yyyy dates and hands it to whichever job the opener named in
' myWork. Each Accept button first passes Period_Valid and then calls Accept_Period, which reads
' the dates through DateFrom and DateTo and fills the target form. Close_Period releases this
' picker's slot in newSelectPeriodForm and its shadow's slot in newShadowForm by stepping spIndex
' and IndexShadow down. Close_And_Focus and Cancel_Period then re-enable and activate the form
' behind, focusing meFocusTo. The period labels fill both boxes with preset ranges, so the user
' can pick a range without typing.
Partial Public Class Selectperiodform

    ''' <summary>
    ''' Cancel leaves without the date boxes' own checks (Selectperiodform.CallEntryBookAndLedger.vb).
    ''' </summary>
    Private Sub Selectperiodform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        btnCancel.CausesValidation = False
    End Sub

    ''' <summary>
    ''' Both boxes must hold a dd-MM-yyyy date, the from date not after the to date.
    ''' </summary>
    Private Function Period_Valid() As Boolean
        Dim dFrom, dTo As Date
        ' dateValidated is cleared first so that every early return leaves it False; it is set
        ' True only after all three checks pass.
        dateValidated = False
        ' The parse is exact and culture-invariant, so text with another separator, single-digit
        ' parts or a day the month lacks is rejected.
        If Not Date.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dFrom) Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
            Return False
        End If
        If Not Date.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dTo) Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateTo.Focus()
            Return False
        End If
        ' Equal dates pass, so a one-day period is allowed.
        If dFrom > dTo Then
            MsgBox("DATE FROM IS AFTER DATE TO")
            txtDateFrom.Focus()
            Return False
        End If
        dateValidated = True
        Return True
    End Function

    Private ReadOnly Property DateFrom As Date
        Get
            ' ParseExact throws on text that is not dd-MM-yyyy, so these properties are read only
            ' after Period_Valid has returned True.
            Return Date.ParseExact(txtDateFrom.Text, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture)
        End Get
    End Property

    Private ReadOnly Property DateTo As Date
        Get
            Return Date.ParseExact(txtDateTo.Text, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture)
        End Get
    End Property

    ''' <summary>
    ''' Closes this picker and its shadow, freeing their slots as the openers took them.
    ''' </summary>
    Private Sub Close_Period()
        ' This assumes the picker being closed occupies the top slot of each array, since the
        ' index values are stepped down without being searched.
        newSelectPeriodForm(spIndex).Close()
        spIndex = spIndex - 1
        newShadowForm(IndexShadow).Close()
        IndexShadow = IndexShadow - 1
    End Sub

    ''' <summary>
    ''' Closes the picker and brings up the form that holds meFocusTo (or the caller), focused.
    ''' </summary>
    Private Sub Close_And_Focus(ByVal target As Form)
        Close_Period()
        If target IsNot Nothing Then
            ' The target is enabled before it is activated and before meFocusTo gets focus,
            ' because a disabled form's controls cannot take focus.
            target.Enabled = True
            target.Activate()
        End If
        If TypeOf meFocusTo Is Control Then CType(meFocusTo, Control).Focus()
    End Sub

    Private Function FocusForm() As Form
        ' The form holding meFocusTo wins. The code falls back to meCallFrom when meFocusTo is not
        ' a Control or is not on a form.
        If TypeOf meFocusTo Is Control Then
            Dim f As Form = CType(meFocusTo, Control).FindForm()
            If f IsNot Nothing Then Return f
        End If
        Return meCallFrom
    End Function

    Private Sub btnAccept_Click(sender As Object, e As EventArgs) Handles btnAccept.Click
        ' All three buttons share the same validation and differ only in the kind they pass, which
        ' Accept_Period reads as date_month.
        If Period_Valid() Then Accept_Period("datewise")
    End Sub

    Private Sub btnMonthly_Click(sender As Object, e As EventArgs) Handles btnMonthly.Click
        If Period_Valid() Then Accept_Period("monthly")
    End Sub

    Private Sub btnItemLedger_Click(sender As Object, e As EventArgs) Handles btnItemLedger.Click
        If Period_Valid() Then Accept_Period("items")
    End Sub

    ''' <summary>
    ''' The picker offers no shortcut keys of its own, so the status bar's hint is cleared.
    ''' </summary>
    Private Sub Selectperiodform_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        MainMdi.ssCommand.Text = ""
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Cancel_Period()
    End Sub

    ''' <summary>
    ''' Escape: the caller is enabled again and focus goes back where the caller asked.
    ''' </summary>
    Private Sub Cancel_Period()
        Close_Period()
        ' Both the form holding meFocusTo and meCallFrom are re-enabled, because the opener may
        ' have disabled either one.
        If TypeOf meFocusTo Is Control Then
            Dim f As Form = CType(meFocusTo, Control).FindForm()
            If f IsNot Nothing Then f.Enabled = True
        End If
        If meCallFrom IsNot Nothing Then
            ' Returning to mainform runs loadframe, the same step btnCancelReort_Click takes.
            If TypeOf meCallFrom Is mainform Then loadframe()
            meCallFrom.Enabled = True
            meCallFrom.Activate()
        End If
        If TypeOf meFocusTo Is Control Then CType(meFocusTo, Control).Focus()
    End Sub

    ''' <summary>
    ''' Enter moves from the from box to the to box and on to Accept; Escape cancels.
    ''' </summary>
    Private Sub Period_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown, txtDateTo.KeyDown, btnAccept.KeyDown, btnMonthly.KeyDown, btnItemLedger.KeyDown, btnCancel.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Handled is set only for Escape and for Enter on the two date boxes. Enter on a
            ' button is left to the button.
            e.Handled = True
            Cancel_Period()
        ElseIf e.KeyCode = Keys.Enter Then
            If sender Is txtDateFrom Then
                e.Handled = True
                ' A disabled to-box holds a fixed date, so Enter jumps straight to Accept.
                If txtDateTo.Enabled Then txtDateTo.Focus() Else btnAccept.Focus()
            ElseIf sender Is txtDateTo Then
                e.Handled = True
                btnAccept.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The period labels fill both boxes: quarters are calendar quarters (Apr-Jun ... Jan-Mar),
    ''' the whole year is the financial year.
    ''' </summary>
    Private Sub LblPeriod_Click(sender As Object, e As EventArgs) Handles LblToday.Click, LblYesterDay.Click, LblLast7.Click, LblLast15.Click, LblCurrMonth.Click, LblLastMonth.Click, LblCurrQuarter.Click, LblLastQuarter.Click, LblWholeYear.Click
        Dim t As Date = Today.Date
        ' q is the first month of the current three-month quarter. For month 5, (4 \ 3) * 3 + 1 =
        ' 4, and for month 12, (11 \ 3) * 3 + 1 = 10.
        Dim q As Integer = ((Month(t) - 1) \ 3) * 3 + 1
        Dim dFrom, dTo As Date
        If sender Is LblToday Then
            dFrom = t : dTo = t
        ElseIf sender Is LblYesterDay Then
            dFrom = t.AddDays(-1) : dTo = dFrom
        ElseIf sender Is LblLast7 Then
            dFrom = t.AddDays(-6) : dTo = t
        ElseIf sender Is LblLast15 Then
            dFrom = t.AddDays(-14) : dTo = t
        ElseIf sender Is LblCurrMonth Then
            ' Day 0 in DateSerial is the last day of the month before, so dTo is the last day of
            ' this month. In December, month 13 rolls into January of the next year first.
            dFrom = DateSerial(Year(t), Month(t), 1) : dTo = DateSerial(Year(t), Month(t) + 1, 0)
        ElseIf sender Is LblLastMonth Then
            ' In January, month 0 rolls back to December of the previous year.
            dFrom = DateSerial(Year(t), Month(t) - 1, 1) : dTo = DateSerial(Year(t), Month(t), 0)
        ElseIf sender Is LblCurrQuarter Then
            dFrom = DateSerial(Year(t), q, 1) : dTo = DateSerial(Year(t), q + 3, 0)
        ElseIf sender Is LblLastQuarter Then
            ' In the first quarter, q - 3 is -2, which DateSerial rolls back to October of the
            ' previous year. DateSerial(year, 1, 0) is then the last day of the previous December.
            dFrom = DateSerial(Year(t), q - 3, 1) : dTo = DateSerial(Year(t), q, 0)
        Else
            ' The only label left is LblWholeYear.
            dFrom = financialyearfrom : dTo = financialyearto
        End If
        ' A disabled box keeps the date its opener fixed.
        If txtDateFrom.Enabled Then txtDateFrom.Text = Format(dFrom, "dd-MM-yyyy")
        If txtDateTo.Enabled Then txtDateTo.Text = Format(dTo, "dd-MM-yyyy")
        btnAccept.Focus()
    End Sub

    ''' <summary>
    ''' Hands the chosen period to the job the opener named in myWork. date_month is "datewise"
    ''' (Accept), "monthly" (Monthly) or "items" (Items).
    ''' </summary>
    Private Sub Accept_Period(ByVal date_month As String)
        ' A myWork value matching no case does nothing, and the picker stays open.
        Select Case myWork
            Case "entrybook"
                ' The series picker opens only for a single-book load whose book and type allow
                ' series. Otherwise the entry book opens date-wise at once.
                If meLoadAs = "single" AndAlso _Check_Account_Series_Allowed(TypeOfBook, TypeofCD) Then
                    ' The series picker sets mySeries and calls _Call_EntryBook back.
                    Me.Enabled = False
                    vsIndex = vsIndex + 1
                    newVoucherSeriesForm(vsIndex) = New VoucherSeriesForm
                    newVoucherSeriesForm(vsIndex).meLoadAs = Me.Name
                    newVoucherSeriesForm(vsIndex).meLoadFrom = Me.Name
                    newVoucherSeriesForm(vsIndex).myBook = TypeOfBook
                    newVoucherSeriesForm(vsIndex).myType = TypeofCD
                    ' The series picker's shadow takes the next slot of the same IndexShadow
                    ' counter that Close_Period steps down.
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newVoucherSeriesForm(vsIndex))
                    newVoucherSeriesForm(vsIndex).DGV.Focus()
                Else
                    _Call_EntryBook("datewise")
                End If
            Case "ledger", "ledgercrm"
                ' On a ledger, the Items button opens that ledger's items grouped by party through
                ' the "yes" path.
                If date_month = "items" Then
                    Call_ItemLedger("yes")
                Else
                    _Call_Ledger(date_month)
                End If
            Case "items"
                Call_ItemLedger(date_month)
            Case "matrix"
                OpticalMatirxForm.meLoadAs = "matrix"
                OpticalMatirxForm.meLoadFrom = meCallFrom
                OpticalMatirxForm.meFocusTo = meFocusTo
                ' Val reads the leading number of myLedgerId, giving 0 when the text does not
                ' start with a digit.
                OpticalMatirxForm.myItemCode = Val(myLedgerId)
                OpticalMatirxForm.myStore = myStore
                OpticalMatirxForm.myStoreName = myStoreName
                OpticalMatirxForm.myDateFrom = DateFrom
                OpticalMatirxForm.myDateTo = DateTo
                Close_Period()
                OpticalMatirxForm.Matrix_withStock()
                OpticalMatirxForm.Show()
                OpticalMatirxForm.DGV.Focus()
            Case "hisabdate"
                ' CType throws if meCallFrom is not a SingleLedgerForm, so "hisabdate" must only
                ' be opened from one.
                Dim led As SingleLedgerForm = CType(meCallFrom, SingleLedgerForm)
                led.myFromDate = DateFrom
                led.myToDate = DateTo
                led.loadVoucherOf_Single_ledger()
                ' Here the ledger is filled before the picker closes. The GST path in
                ' Call_GstReport closes first and then fills.
                Close_And_Focus(led)
            Case "taxClubing"
                tax_Clubing()
            Case "gpreport", "gpreportDoctor"
                GPreportForm.myFromDate = DateFrom
                GPreportForm.myToDate = DateTo
                ' The two myWork values share the dates and differ only in the fill: company-wise
                ' monthly, or by doctor.
                If myWork = "gpreport" Then GPreportForm.FillDGV_Monthly_COMPANY() Else GPreportForm.FillDGV_Doctor()
                Close_And_Focus(GPreportForm)
            Case "parcha"
                WineReportsForm.myDateFrom = DateFrom
                WineReportsForm.myDateTo = DateTo
                WineReportsForm.Load_Report()
                Close_Period()
                WineReportsForm.Enabled = True
                WineReportsForm.Activate()
                WineReportsForm.DGV.Focus()
            Case "synconline"
                Dim mf As mainform = CType(meCallFrom, mainform)
                Close_Period()
                mf.Mark_UnSync(DateFrom, DateTo)
                mf.Connect_Sync()
            Case "OpdRegisterForm"
                OpdRegisterForm.myFromDate = DateFrom
                OpdRegisterForm.myToDate = DateTo
                OpdRegisterForm.Fill_DGV()
                Close_Period()
                OpdRegisterForm.Enabled = True
                OpdRegisterForm.Activate()
                OpdRegisterForm.DGV.Focus()
            Case "IPDRegisterForm"
                IPDRegisterForm.myFromDate = DateFrom
                IPDRegisterForm.myToDate = DateTo
                IPDRegisterForm.Fill_DGV()
                Close_Period()
                IPDRegisterForm.Enabled = True
                IPDRegisterForm.Activate()
                IPDRegisterForm.DGV.Focus()
            ' These three jobs share one entry point, and myFormName and the form holding
            ' meFocusTo choose the fill.
            Case "cformisu", "VatAndSTListForm", "SalePurchaseRegisterForm"
                Call_GstReport()
            Case "billnotsaveininventory"
                BillsNotSaveReportForm.RepFormat = "BillsNotSaveInInventory"
                BillsNotSaveReportForm.RepDateFrom = DateFrom
                BillsNotSaveReportForm.RepDateTo = DateTo
                Close_Period()
                ' The bill-wise report always runs as "view" here.
                BillsNotSaveReportForm.Report_BillWise("view")
        End Select
    End Sub

    ''' <summary>
    ''' The GST/VAT reports: the report form is the one holding meFocusTo; myFormName picks its fill.
    ''' </summary>
    Private Sub Call_GstReport()
        Dim target As Form = FocusForm()
        If TypeOf target Is GstR1R2Form Then
            Dim g As GstR1R2Form = CType(target, GstR1R2Form)
            g.myDateFrom = DateFrom
            g.myDateTo = DateTo
            ' The picker is closed and the target activated before the fill runs.
            Close_And_Focus(g)
            If myFormName = "gstr1" Then
                g.GstR1_fill()
            ElseIf myFormName = "gstr2" Then
                g.GstR2_fill()
            Else
                g.GSTR3_B_fill()
            End If
        ElseIf TypeOf target Is GstAnxWiseForms Then
            Dim g As GstAnxWiseForms = CType(target, GstAnxWiseForms)
            g.myDateFrom = DateFrom
            g.myDateTo = DateTo
            Close_And_Focus(g)
            g.GstRET1_fill()
        Else
            ' Any target other than the two GST forms falls to the SalePurchaseRegisterForm
            ' default instance.
            Dim s As SalePurchaseRegisterForm = SalePurchaseRegisterForm
            s.myDateFrom = DateFrom
            s.myDateTo = DateTo
            Close_And_Focus(s)
            Select Case myFormName
                Case "cformisu"
                    s.fill_Ledger_PurchaseSummery()
                Case "gstr2"
                    s.fill_Ledger_NewFormat_GSTR2_b2b()
                Case "gstr2Purch"
                    s.Fill_Ledger_NewFormat_GSTR2_Summery()
                Case "gstr2PurchRet"
                    s.Fill_Ledger_NewFormat_GSTR2_PurchaseReturn_Summery()
                Case Else
                    s.Filter_Series()
            End Select
            ' Focus is set again after the fill, as meFocusTo may have lost it while the fill ran.
            If TypeOf meFocusTo Is Control Then CType(meFocusTo, Control).Focus()
        End If
    End Sub

    ''' <summary>
    ''' The item ledger of myLedgerId (items: "datewise", "monthly", or "items" grouped by party),
    ''' or with meLoadForParty "yes" the items of ledger myLedgerId grouped.
    ''' </summary>
    Private Sub Call_ItemLedger(ByVal kind As String)
        ' A new slot is taken, and it is given back at the else branch below if nothing is found.
        silIndex = silIndex + 1
        newSingleItemLedgerForm(silIndex) = New SingleItemLedgerForm
        With newSingleItemLedgerForm(silIndex)
            .myFromDate = DateFrom
            .myToDate = DateTo
            ' Concatenating String.Empty turns a Nothing value into "".
            .myStore = myStore & String.Empty
            .myStoreName = myStoreName & String.Empty
            .myItemName = myLedgerName & String.Empty
            .myBatchSearch = ""
            .myBatch = ""
            .meLoadFrom = meCallFrom.Name
            .meFocusTo = meFocusTo
            ' "yes" comes only from the ledger branch of Accept_Period and loads the party's items
            ' instead of a single item.
            If kind = "yes" Then
                .meLoadForParty = "yes"
                .myPartyCode = myLedgerId
                .loadVoucherOf_Single_ledgerParty_Grouped(1)
            Else
                .myItemCode = Val(myLedgerId)
                If kind = "monthly" Then
                    .loadVoucherOf_Single_Item_Monthly(1)
                ElseIf kind = "items" Then
                    .loadVoucherOf_Single_ledgerItem_Grouped(1)
                Else
                    .loadVoucherOf_Single_ledgerItem()
                End If
            End If
        End With
        ' An empty result does not replace the picker. The new form is closed, its slot freed, and
        ' focus returns to the from date so the period can be changed.
        If newSingleItemLedgerForm(silIndex).DGV.Rows.Count > 0 Then
            Me.Enabled = False
            newSingleItemLedgerForm(silIndex).Show()
            newSingleItemLedgerForm(silIndex).DGV.Focus()
            Close_Period()
        Else
            newSingleItemLedgerForm(silIndex).Close()
            silIndex = silIndex - 1
            MsgBox("No record found")
            txtDateFrom.Focus()
        End If
    End Sub

End Class
