' Menu click handlers on the main form open the water-works, complaint, CRM, bricks, rent,
' stitching and optical job screens. Nearly every handler first checks the shared shortClick flag.
' When it is 1, the handler opens nothing: it writes a caption into Shortcut_ButtonForm.Text1,
' stores its own handler name in butpat and returns. Otherwise it usually disables the main form
' and sets the target form's public fields (meLoadAs, meLoadFrom, type codes) before Show, since
' those fields must be in place when the form appears. Report-like screens are placed through a
' shadow form's ShadoAlign, and three job handlers turn away users whose comptype is "PERSONAL
' ACCOUNTENT".
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Partial Class mainform
    Inherits System.Windows.Forms.Form

    Private Sub menuWWSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuWWSubmit.Click
        ' Shortcut mode: the caption and butpat identify this handler to Shortcut_ButtonForm, and
        ' Exit Sub keeps the normal screen from opening. Every handler below with a shortClick
        ' check repeats this branch with its own caption and name.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Submit"
            butpat = "menuWWSubmit_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' The main form is disabled so input goes only to the screen opened next. In this file it
        ' is enabled again only in jobModifyMenu's empty-list branch.
        Me.Enabled = False
        ' Close then Show restarts ReportShadowForm even if it is already open. The receipt form
        ' is never shown directly here. It is passed to ShadoAlign after the shadow is visible,
        ' and ShadoAlign is left to display and place it.
        ReportShadowForm.Close()
        ReportShadowForm.Show()
        ReportShadowForm.ShadoAlign(WaterWorksSubmitReceiptForm)
        ' Focus is set only after ShadoAlign has placed the receipt form, so the caret starts in
        ' the last-date box.
        WaterWorksSubmitReceiptForm.txtLastDate.Focus()
    End Sub

    Private Sub menuWWBinder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuWWBinder.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Binder"
            butpat = "menuWWBinder_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' Uses the same shadow sequence as Submit: close, show, align, then focus the deposit box
        ' on the binder form.
        Me.Enabled = False
        ReportShadowForm.Close()
        ReportShadowForm.Show()
        ReportShadowForm.ShadoAlign(WaterWorksBinderForm)
        WaterWorksBinderForm.txtDeposite.Focus()
    End Sub
    Private Sub menuWWCustomers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuWWCustomers.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Customers"
            butpat = "menuWWCustomers_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ' Passing Me.Name as meLoadFrom tells the list form which form opened it. This handler
        ' leaves meLoadAs untouched, unlike the Series and Hindi handlers below.
        WaterWorksCustomerListForm.meLoadFrom = Me.Name
        WaterWorksCustomerListForm.Show()
        ' Load_Members is called after Show, so the list fills while the form is already visible.
        WaterWorksCustomerListForm.Load_Members()
    End Sub
    Private Sub menuWWDisableBill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuWWDisableBill.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Disable Billing"
            butpat = "menuWWDisableBill_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ' The disable-billing form is shown with no fields set and no focus call.
        WaterWorksDisableBillCalculationForm.Show()
    End Sub


    Private Sub menuWWCustomersSeries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuWWCustomersSeries.Click
        If shortClick = 1 Then
            ' The caption is the same "Customers" as menuWWCustomers, but butpat names this
            ' handler, so the two shortcut entries stay distinct.
            Shortcut_ButtonForm.Text1.Text = "Customers"
            butpat = "menuWWCustomersSeries_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        WaterWorksCustomerListForm.meLoadFrom = Me.Name
        ' Opens the same customer list as menuWWCustomers, except meLoadAs is "EditSeries".
        WaterWorksCustomerListForm.meLoadAs = "EditSeries"
        WaterWorksCustomerListForm.Show()
        WaterWorksCustomerListForm.Load_Members()
    End Sub
    Private Sub MenuWWCustomerHindiEditing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuWWCustomerHindiEditing.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Customers Hindi"
            butpat = "MenuWWCustomerHindiEditing_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        WaterWorksCustomerListForm.meLoadFrom = Me.Name
        ' Same list again, with meLoadAs "EditHindi".
        WaterWorksCustomerListForm.meLoadAs = "EditHindi"
        WaterWorksCustomerListForm.Show()
        WaterWorksCustomerListForm.Load_Members()
    End Sub
    Private Sub menuComplainList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuComplainList.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Complains"
            butpat = "menuComplainList_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ' unloadframe runs before the complaint list appears.
        unloadframe()
        ComplainListForm.meLoadFrom = Me.Name
        ComplainListForm.Show()
        ' Refresh repaints the list form before Load_Customers fills it.
        ComplainListForm.Refresh()
        ComplainListForm.Load_Customers()
    End Sub
    Private Sub menuCRM_Customers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuCRM_Customers.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Customers"
            butpat = "menuCRM_Customers_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        CrmCustomerListForm.meLoadFrom = Me.Name
        CrmCustomerListForm.Show()
        ' The CRM list gets its caller name and nothing else, then focus goes straight to its
        ' grid.
        CrmCustomerListForm.DGV.Focus()
    End Sub

    Public Sub newdailybricksmenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles newdailybricksmenu.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Bricks Entry"
            butpat = "newdailybricksmenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False

        ' meLoadAs "new" is set before Show so the detail form opens in entry mode.
        bricksdetailform.meLoadAs = "new"
        bricksdetailform.Show()
        bricksdetailform.txtDate.Focus()
        ' SendKeys goes to the control that has focus. It must come after the Focus call so Home
        ' moves the caret to the start of the date box.
        SendKeys.Send("{Home}")

    End Sub

    Public Sub modifydailybricksmenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles modifydailybricksmenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Bricks Detail Modify"
            butpat = "modifydailybricksmenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ' The modify screen opens on its from-date box after unloadframe.
        unloadframe()
        bricksModifyForm.Show()
        bricksModifyForm.txtDateFrom.Focus()
    End Sub

    Public Sub menuBricksManufModify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuBricksManufModify.Click
        If shortClick = 1 Then
            ' The caption "Bricks Entry" is shared with menuBricksManufNew and newdailybricksmenu,
            ' while butpat differs.
            Shortcut_ButtonForm.Text1.Text = "Bricks Entry"
            butpat = "menuBricksManufModify_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' Outside shortcut mode this handler only sets checkbricksManuf. It opens no form and
        ' leaves the main form enabled.
        checkbricksManuf = "modify"

    End Sub

    Public Sub menuBricksManufNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuBricksManufNew.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Bricks Entry"
            butpat = "menuBricksManufNew_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' Sets the flag to "new" and disables the main form, but opens no form here.
        checkbricksManuf = "new"
        Me.Enabled = False

    End Sub

    Public Sub menuLaborInReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuLaborInReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Labor in Report"
            butpat = "menuLaborInReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' unloadframe runs before the main form is disabled and the shadow is restarted.
        unloadframe()

        Me.Enabled = False
        ReportShadowForm.Close()
        ReportShadowForm.Show()
        ' The report type is set before ShadoAlign hands the form over. The three report handlers
        ' share bricksReportForm and differ only in this value: "laborin", "laborout" or "manuf".
        bricksReportForm.myReportType = "laborin"
        ReportShadowForm.ShadoAlign(bricksReportForm)
        bricksReportForm.txtDateFrom.Focus()

    End Sub
    Public Sub menuLaborOutReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuLaborOutReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Labor Out Report"
            butpat = "menuLaborOutReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        unloadframe()

        Me.Enabled = False
        ReportShadowForm.Close()
        ReportShadowForm.Show()
        ' Same sequence as the labor-in report, with type "laborout".
        bricksReportForm.myReportType = "laborout"
        ReportShadowForm.ShadoAlign(bricksReportForm)
        bricksReportForm.txtDateFrom.Focus()

    End Sub
    Public Sub menuManufReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuManufReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Manufacturing Report"
            butpat = "menuManufReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        unloadframe()

        Me.Enabled = False
        ReportShadowForm.Close()
        ReportShadowForm.Show()
        ' Same sequence again, with type "manuf".
        bricksReportForm.myReportType = "manuf"
        ReportShadowForm.ShadoAlign(bricksReportForm)
        bricksReportForm.txtDateFrom.Focus()

    End Sub
    Private Sub menuRentIssueNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuRentIssueNew.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Rent Issue New"
            butpat = "menuRentIssueNew_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        rentForm.meLoadAs = "new"
        ' meLoadFrom gets the literal string "mainform" here, not Me.Name as the water-works
        ' handlers use.
        rentForm.meLoadFrom = "mainform"
        ' Rent screens use the type codes "M", "M" and "9". The stitching handlers reuse the same
        ' three fields with "T", "T" and "9".
        rentForm.myMdisType = "M"
        rentForm.myDisType1 = "M"
        rentForm.myDistype2 = "9"
        rentForm.Show()
        rentForm.txtTask.Focus()
    End Sub
    Private Sub menuRentIssueModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuRentIssueModify.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Rent Issue Modify"
            butpat = "menuRentIssueModify_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ' The modify screen is also given meLoadAs "new", unlike stitching modify, which passes
        ' "modify". Focus goes to its grid, not to a task box.
        rentModifyForm.meLoadAs = "new"
        rentModifyForm.meLoadFrom = "mainform"
        rentModifyForm.myMdisType = "M"
        rentModifyForm.myDisType1 = "M"
        rentModifyForm.myDistype2 = "9"
        rentModifyForm.Show()
        rentModifyForm.DGV.Focus()
    End Sub
    Private Sub menuRentReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuRentReports.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Rent Reports"
            butpat = "menuRentReports_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ' Rent reports use the general ShadowForm rather than ReportShadowForm. The close, show,
        ' align order is the same.
        ShadowForm.Close()
        ShadowForm.Show()
        ShadowForm.ShadoAlign(RentReportMenuForm)
        RentReportMenuForm.DGV.Focus()
    End Sub

    Private Sub menuStitchingNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuStitchingNew.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Stitching Entry"
            butpat = "menuStitchingNew_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ' The stitching entry form mirrors rent issue: mode "new", caller "mainform", and type "T"
        ' instead of "M".
        StitchingForm.meLoadAs = "new"
        StitchingForm.meLoadFrom = "mainform"
        StitchingForm.myMdisType = "T"
        StitchingForm.myDisType1 = "T"
        StitchingForm.myDistype2 = "9"
        StitchingForm.Show()
        StitchingForm.txtTask.Focus()
    End Sub

    Private Sub menuStitchingModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuStitchingModify.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Stitching Modify"
            butpat = "menuStitchingModify_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ' Only this modify handler passes "modify" as meLoadAs. Focus then goes to the list grid.
        StitchingModifyForm.meLoadAs = "modify"
        StitchingModifyForm.meLoadFrom = "mainform"
        StitchingModifyForm.myMdisType = "T"
        StitchingModifyForm.myDisType1 = "T"
        StitchingModifyForm.myDistype2 = "9"
        StitchingModifyForm.Show()
        StitchingModifyForm.DGV.Focus()
    End Sub
    Private Sub menuStitchingTailorDressMapping_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuStitchingTailorDressMapping.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Tailor Dress Mapp"
            butpat = "menuStitchingTailorDressMapping_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ' The mapping form is shown but left disabled, so a ledger form opened over it receives
        ' input first.
        StitchingTailorDressMappingForm.Show()
        StitchingTailorDressMappingForm.Enabled = False
        Dim mcode As String = "D34"
        ' Each click moves ledIndex up by one and stores a fresh ledgerform in that slot of
        ' newLedgerForm. For example, an index of 2 becomes 3, and the new form lives at slot 3.
        ledIndex = ledIndex + 1
        newLedgerForm(ledIndex) = New ledgerform
        ' meLoadAs names the mapping form, identifying the caller to the ledger form.
        newLedgerForm(ledIndex).meLoadAs = "StitchingTailorDressMappingForm"
        ShadowForm.Close()
        ShadowForm.Show()
        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
        ' saveformload is given the code "D34" after ShadoAlign has placed the ledger form, and
        ' then its grid takes focus.
        newLedgerForm(ledIndex).saveformload(Trim(mcode))
        newLedgerForm(ledIndex).DGV.Focus()
    End Sub
    Private Sub menuStitchingTailorBooking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuStitchingTailorBooking.Click

    End Sub
    Public Sub jobEntryMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles jobEntryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "New Job "
            butpat = "jobEntryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' The main form is disabled before the authority check, so it stays disabled when the
        ' refusal path exits.
        Me.Enabled = False

        ' An exact match on the comptype text sends the user to StopForm over WaitShadow instead
        ' of the job screen. Both meLoadFrom and meFocusTo point back to the main form.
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
        ' The detail form is configured as a new job with the main form as caller, and its title
        ' is changed after Show.
        OpticalDetailForm.meLoadAs = "new"
        OpticalDetailForm.meLoadFrom = Me
        OpticalDetailForm.Show()
        OpticalDetailForm.lblTitle.Text = "JOB ENTRY"


        ' With JobEntryNo "Y" the entry number is editable and gets focus. Any other value makes
        ' it read-only and starts on the entry date.
        If Setting.JobEntryNo = "Y" Then
            OpticalDetailForm.txtEntryNo.Focus()
            OpticalDetailForm.txtEntryNo.ReadOnly = False
        Else
            OpticalDetailForm.txtEntryNo.ReadOnly = True
            OpticalDetailForm.txtEntryDate.Focus()
        End If
        ' With Series_Job "Y" the detail form is disabled and MultiSeriesForm opens over
        ' ShadowForm3 for job series. It receives the detail form and its date box through
        ' meCallTo and meFocusTo. Its grid focus replaces the focus chosen just above.
        If Setting.Series_Job = "Y" Then
            OpticalDetailForm.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.mySeriesFor = "JOB"
            MultiSeriesForm.meLoadAs = OpticalDetailForm.Name
            MultiSeriesForm.meCallTo = OpticalDetailForm
            MultiSeriesForm.meFocusTo = OpticalDetailForm.txtEntryDate
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
        End If

    End Sub

    Public Sub jobModifyMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles jobModifyMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Modify Job "
            butpat = "jobModifyMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ' Same authority check and refusal screen as job entry.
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
        OpticalJobListForm.meLoadFrom = Me
        ' The job list loads in "Modify" mode. Its row count is read right after Show, once the
        ' list has been filled.
        OpticalJobListForm.meLoadAs = "Modify"
        OpticalJobListForm.Show()
        OpticalJobListForm.lblTitle.Text = "JOB LIST"
        ' An empty list shows "RECORD NOT FOUND" and closes the list. It also re-enables the main
        ' form and calls loadframe, even though this handler never called unloadframe.
        If OpticalJobListForm.DGV.Rows.Count > 0 Then
            OpticalJobListForm.DGV.Focus()
        Else
            MsgBox("RECORD NOT FOUND")
            OpticalJobListForm.Close()
            Me.Enabled = True
            loadframe()
            Me.Focus()
        End If
    End Sub

    Private Sub menuImportJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuImportJob.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Job Import"
            butpat = "menuImportJob_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ' Import is refused for the same comptype as job entry and modify.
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
        ' One import/export form serves this menu. meLoadAs "import" and myDataType "job" are set
        ' before Show.
        JobImportExportForm.meLoadAs = "import"
        JobImportExportForm.myDataType = "job"
        JobImportExportForm.meLoadFrom = Me
        JobImportExportForm.Show()
        JobImportExportForm.DGV.Focus()

    End Sub

    Private Sub menuExportJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuExportJob.Click
    End Sub
  
End Class
