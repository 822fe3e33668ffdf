' Menu handlers on the main form either record a menu command as a shortcut or open the matching
' transaction book, barcode, power conversion or sales report screen. Every handler first tests
' shortClick: when it is 1, it only writes a caption into Shortcut_ButtonForm.Text1 and stores its
' own handler name in butpat. Otherwise it disables the main form and opens the target form, in
' most cases laid over a shadow form by ShadoAlign. Report handlers differ only in the myReportFor
' and myReportType strings they set, so one report form serves several menus. The transaction
' book, ledger, period dialog and shadow forms are kept in shared arrays, each with an index
' counter that is raised before use.
Imports MaterialSkin
Imports Newtonsoft
Imports System.DirectoryServices
Imports System.Management
Imports WelsaVel.AI
Imports CyvaVio
Imports zxing
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Gmail.v1.Data
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Services
Imports Google.Apis.Util.Store

Partial Friend Class mainform
    Inherits Form


    ''' <summary>
    ''' Opens the party transaction book for invoices. A new modifyTransactionform is covered by a
    ''' multiselect ledger form that is used to pick parties.
    ''' </summary>
    Private Sub menuPartyTransactionInvoice_Click(sender As Object, e As EventArgs) Handles menuPartyTransactionInvoice.Click
        ' A shortClick of 1 means the click is being recorded as a shortcut, so only the caption
        ' and the handler name in butpat are stored and no form opens.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Party's Invoices"
            butpat = "menuPartyTransactionInvoice_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            ' The main form is disabled before the permission check, so the refusal path also
            ' leaves it disabled; StopForm receives Me as both meLoadFrom and meFocusTo.
            Me.Enabled = False

            ' Either condition alone blocks access; the challan handler below checks only
            ' comptype.
            If comptype = "PERSONAL ACCOUNTENT" Or UserPower.TransactionMenu.SaleBillModify = "H" Then
                ' unloadframe runs first, and WaitShadow is closed and shown again before
                ' ShadoAlign lays StopForm over it.
                unloadframe()
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.lblInfo1.Text = "Sorry!"
                StopForm.lblMsg1.Text = "You are Not Authorised"
                StopForm.lblMsg2.Text = "To Use This Option"
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = Me
                WaitShadow.ShadoAlign(StopForm)
                Exit Sub
            End If

            ' mTFind is raised before use, so modifyTranHeading, modMDIStype and modTranForm all
            ' receive the new book at the same fresh index; if mTFind was 2, all three are written
            ' at index 3.
            mTFind += 1
            modifyTranHeading(mTFind) = "PARTY TRANSACTION BOOK"
            modMDIStype(mTFind) = "ALL"
            modTranForm(mTFind) = New modifyTransactionform
            ' False selects invoices; the challan handler sets True and is otherwise the same.
            modTranForm(mTFind).meChallan = False
            modTranForm(mTFind).Show()
            ' The range defaults to the whole financial year, written as day, month and four-digit
            ' year joined by hyphens.
            modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            modTranForm(mTFind).txtFiltParty.Text = "Selected"
            ' The book is disabled so that only the ledger form opened next takes input while
            ' parties are chosen for the "Selected" filter.
            modTranForm(mTFind).Enabled = False

            ShadowForm.Close()
            ShadowForm.Show()
            ' ledIndex is raised like mTFind, so each ledger form gets its own slot in
            ' newLedgerForm.
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = "multiselect"
            ' The load source is the Name of the default modifyTransactionform instance followed
            ' by "PartyTransaction". The challan handler passes this same string.
            newLedgerForm(ledIndex).meLoadFrom = modifyTransactionform.Name.ToString + "PartyTransaction"
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            ' saveformload("All") runs after ShadoAlign has placed the ledger form, and focus then
            ' goes to its grid.
            newLedgerForm(ledIndex).saveformload("All")
            newLedgerForm(ledIndex).DGV.Focus()
        End If


    End Sub
    ''' <summary>
    ''' Opens the party transaction book for challans. The steps match the invoice handler, but
    ''' access is blocked only when comptype is "PERSONAL ACCOUNTENT" and meChallan is set to True.
    ''' </summary>
    Private Sub menuPartyTransactionChallan_Click(sender As Object, e As EventArgs) Handles menuPartyTransactionChallan.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Party's Challans"
            butpat = "menuPartyTransactionChallan_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            If comptype = "PERSONAL ACCOUNTENT" Then
                unloadframe()
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.lblInfo1.Text = "Sorry!"
                StopForm.lblMsg1.Text = "You are Not Authorised"
                StopForm.lblMsg2.Text = "To Use This Option"
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = Me
                WaitShadow.ShadoAlign(StopForm)
                Exit Sub
            End If
            ' A fresh index is taken here too, so an invoice book and a challan book can be open
            ' together in separate slots.
            mTFind += 1
            modifyTranHeading(mTFind) = "PARTY TRANSACTION CHALLAN BOOK"
            modMDIStype(mTFind) = "ALL"
            modTranForm(mTFind) = New modifyTransactionform
            ' True selects challans.
            modTranForm(mTFind).meChallan = True
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            modTranForm(mTFind).txtFiltParty.Text = "Selected"
            modTranForm(mTFind).Enabled = False

            ShadowForm.Close()
            ShadowForm.Show()
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = "multiselect"
            ' The ledger form gets the same meLoadFrom string as in the invoice handler.
            newLedgerForm(ledIndex).meLoadFrom = modifyTransactionform.Name.ToString + "PartyTransaction"
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload("All")
            newLedgerForm(ledIndex).DGV.Focus()

        End If

    End Sub
    ''' <summary>
    ''' Opens the default BarcodePrintForm with its list loaded from "item", without a shadow form.
    ''' The order form handler opens the same form with "orderform".
    ''' </summary>
    Private Sub menuBarCode_Click(sender As Object, e As EventArgs) Handles menuBarCode.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Bar Code"
            butpat = "menuBarCode_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ' CallFrom, FocusTo and LoadListFrom are all set before Show, so they are in place
            ' when the form appears.
            With BarcodePrintForm
                .CallFrom = Me
                .FocusTo = Me
                .LoadListFrom = "item"
                .Show()
            End With
        End If
    End Sub
    ''' <summary>
    ''' Opens the same BarcodePrintForm as the bar code handler; only LoadListFrom differs.
    ''' </summary>
    Private Sub menuOrderForm_Click(sender As Object, e As EventArgs) Handles menuOrderForm.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Order Form"
            butpat = "menuOrderForm_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            With BarcodePrintForm
                .CallFrom = Me
                .FocusTo = Me
                .LoadListFrom = "orderform"
                .Show()
            End With
        End If
    End Sub
    ''' <summary>
    ''' Opens PowerConversionChartForm over ShadowForm1, a shadow form separate from the ShadowForm
    ''' used by the ledger path, and puts focus on its txtSph box.
    ''' </summary>
    Private Sub menuPowerConvertion_Click(sender As Object, e As EventArgs) Handles menuPowerConvertion.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Power Convertion"
            butpat = "menuPowerConvertion_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ' unloadframe runs before the shadow is shown, as in the refusal path of the
            ' transaction handlers.
            unloadframe()
            ShadowForm1.Close()
            ShadowForm1.Show()
            ShadowForm1.ShadoAlign(PowerConversionChartForm)
            PowerConversionChartForm.txtSph.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Opens the doctor statement on DoctorReportForm. The doctor and patient handlers all share
    ''' this form and set only myReportFor ("doctor" or "patient") and myReportType ("statement",
    ''' "summary", "groupwise" or "productwise").
    ''' </summary>
    Private Sub DailyAnalysisDoctorSalesStatementMenu_Click(sender As Object, e As EventArgs) Handles DailyAnalysisDoctorSalesStatementMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Doctor Statement"
            butpat = "DailyAnalysisDoctorSalesStatementMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ' ReportShadowForm is closed and reshown for every report. The two report strings are
            ' set before ShadoAlign places the form.
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DoctorReportForm.myReportFor = "doctor"
            DoctorReportForm.myReportType = "statement"
            ReportShadowForm.ShadoAlign(DoctorReportForm)
            DoctorReportForm.txtReportFor.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Sends "summary" for doctors and is otherwise the same as the statement handler.
    ''' </summary>
    Private Sub DailyAnalysisDoctorSalesSummaryMenu_Click(sender As Object, e As EventArgs) Handles DailyAnalysisDoctorSalesSummaryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Doctor Summary"
            butpat = "DailyAnalysisDoctorSalesSummaryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DoctorReportForm.myReportFor = "doctor"
            DoctorReportForm.myReportType = "summary"
            ReportShadowForm.ShadoAlign(DoctorReportForm)
            DoctorReportForm.txtReportFor.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Sends "groupwise" for doctors.
    ''' </summary>
    Private Sub DailyAnalysisDoctorGroupSummaryMenu_Click(sender As Object, e As EventArgs) Handles DailyAnalysisDoctorGroupSummaryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Doctor Summary"
            butpat = "DailyAnalysisDoctorGroupSummaryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DoctorReportForm.myReportFor = "doctor"
            DoctorReportForm.myReportType = "groupwise"
            ReportShadowForm.ShadoAlign(DoctorReportForm)
            DoctorReportForm.txtReportFor.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Sends "productwise" for doctors.
    ''' </summary>
    Private Sub DailyAnalysisDoctorProductSummaryMenu_Click(sender As Object, e As EventArgs) Handles DailyAnalysisDoctorProductSummaryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Doctor Summary"
            butpat = "DailyAnalysisDoctorProductSummaryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DoctorReportForm.myReportFor = "doctor"
            DoctorReportForm.myReportType = "productwise"
            ReportShadowForm.ShadoAlign(DoctorReportForm)
            DoctorReportForm.txtReportFor.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Opens the doctor gross profit report. GPreportForm is shown with doctor headers and
    ''' disabled, and a new Selectperiodform asks for the period over its own new shadow form.
    ''' </summary>
    Private Sub DailyAnalysisDoctorGPreportMenu_Click(sender As Object, e As EventArgs) Handles DailyAnalysisDoctorGPreportMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Doctor GP"
            butpat = "DailyAnalysisDoctorGPreportMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            ' Here unloadframe comes before the main form is disabled; both steps still run before
            ' any report form is shown.
            unloadframe()
            Me.Enabled = False
            GPreportForm.meLoadAs = "doctor"
            GPreportForm.Show()
            ' AlignHeader_Doctor is called after Show, on the visible form.
            GPreportForm.AlignHeader_Doctor()
            ' The report stays disabled so that only the period dialog takes input.
            GPreportForm.Enabled = False
            ' spIndex and IndexShadow are each raised, so the dialog and its shadow take fresh
            ' slots in newSelectPeriodForm and newShadowForm instead of the shared ShadowForm;
            ' with spIndex at 0, the dialog is stored at 1.
            spIndex += 1
            newSelectPeriodForm(spIndex) = New Selectperiodform
            ' myWork "gpreportDoctor" tells the dialog which job it is for, and meFocusTo points
            ' at the report grid rather than at the main form.
            newSelectPeriodForm(spIndex).myWork = "gpreportDoctor"
            newSelectPeriodForm(spIndex).meCallFrom = Me
            newSelectPeriodForm(spIndex).meFocusTo = GPreportForm.DGV
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            ' The dates are filled with the financial year after the shadow appears but before
            ' ShadoAlign places the dialog.
            newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
            newSelectPeriodForm(spIndex).txtDateFrom.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Uses DoctorReportForm with myReportFor "patient" and myReportType "statement".
    ''' </summary>
    Private Sub DailyAnalysisPatientStatementMenu_Click(sender As Object, e As EventArgs) Handles DailyAnalysisPatientStatementMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Patient Statement"
            butpat = "DailyAnalysisPatientStatementMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DoctorReportForm.myReportFor = "patient"
            DoctorReportForm.myReportType = "statement"
            ReportShadowForm.ShadoAlign(DoctorReportForm)
            DoctorReportForm.txtReportFor.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Sends "summary" for patients.
    ''' </summary>
    Private Sub DailyAnalysisPatientSummaryMenu_Click(sender As Object, e As EventArgs) Handles DailyAnalysisPatientSummaryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Doctor Summary"
            butpat = "DailyAnalysisPatientSummaryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DoctorReportForm.myReportFor = "patient"
            DoctorReportForm.myReportType = "summary"
            ReportShadowForm.ShadoAlign(DoctorReportForm)
            DoctorReportForm.txtReportFor.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Opens the M.R. statement on DailyMrReportForm. The four M.R. handlers differ only in
    ''' myReportType, and each puts focus on txtDateFrom.
    ''' </summary>
    Private Sub menuMrSalesStatement_Click(sender As Object, e As EventArgs) Handles menuMrSalesStatement.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "M.R.Statement"
            butpat = "menuMrSalesStatement_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DailyMrReportForm.myReportType = "statement"
            ReportShadowForm.ShadoAlign(DailyMrReportForm)
            DailyMrReportForm.txtDateFrom.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Sends "summary" to DailyMrReportForm.
    ''' </summary>
    Private Sub menuMrSalesSummary_Click(sender As Object, e As EventArgs) Handles menuMrSalesSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "M.R.Smmary"
            butpat = "menuMrSalesSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DailyMrReportForm.myReportType = "summary"
            ReportShadowForm.ShadoAlign(DailyMrReportForm)
            DailyMrReportForm.txtDateFrom.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Sends "groupwise" to DailyMrReportForm.
    ''' </summary>
    Private Sub menuMrSalesGroupSummary_Click(sender As Object, e As EventArgs) Handles menuMrSalesGroupSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "M.R.Group Smmary"
            butpat = "menuMrSalesGroupSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DailyMrReportForm.myReportType = "groupwise"
            ReportShadowForm.ShadoAlign(DailyMrReportForm)
            DailyMrReportForm.txtDateFrom.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Sends "productwise" to DailyMrReportForm.
    ''' </summary>
    Private Sub menuMrSalesProductSummary_Click(sender As Object, e As EventArgs) Handles menuMrSalesProductSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "M.R.Product Smmary"
            butpat = "menuMrSalesProductSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DailyMrReportForm.myReportType = "productwise"
            ReportShadowForm.ShadoAlign(DailyMrReportForm)
            DailyMrReportForm.txtDateFrom.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Opens the party statement on DailyPartyReportForm. As with the M.R. reports, the four party
    ''' handlers vary only in myReportType and focus on txtDateFrom.
    ''' </summary>
    Private Sub menuPartySalesStatement_Click(sender As Object, e As EventArgs) Handles menuPartySalesStatement.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Party Statement"
            butpat = "menuPartySalesStatement_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DailyPartyReportForm.myReportType = "statement"
            ReportShadowForm.ShadoAlign(DailyPartyReportForm)
            DailyPartyReportForm.txtDateFrom.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Sends "summary" to DailyPartyReportForm.
    ''' </summary>
    Private Sub menuPartySalesSummary_Click(sender As Object, e As EventArgs) Handles menuPartySalesSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Party Summary"
            butpat = "menuPartySalesSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DailyPartyReportForm.myReportType = "summary"
            ReportShadowForm.ShadoAlign(DailyPartyReportForm)
            DailyPartyReportForm.txtDateFrom.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Sends "groupwise" to DailyPartyReportForm.
    ''' </summary>
    Private Sub menuPartyGroupSalesSummary_Click(sender As Object, e As EventArgs) Handles menuPartyGroupSalesSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Party Group Summary"
            butpat = "menuPartyGroupSalesSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DailyPartyReportForm.myReportType = "groupwise"
            ReportShadowForm.ShadoAlign(DailyPartyReportForm)
            DailyPartyReportForm.txtDateFrom.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Sends "productwise" to DailyPartyReportForm, the last of the party report variants.
    ''' </summary>
    Private Sub menuPartyProductSalesSummary_Click(sender As Object, e As EventArgs) Handles menuPartyProductSalesSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Party Product Smmary"
            butpat = "menuPartyProductSalesSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            DailyPartyReportForm.myReportType = "productwise"
            ReportShadowForm.ShadoAlign(DailyPartyReportForm)
            DailyPartyReportForm.txtDateFrom.Focus()
        End If
    End Sub
End Class
