' Menu click handlers for the main form's school, report, PUC, hospital and diagnosis entries
' share one pattern. When shortClick is 1, a handler only writes a caption into
' Shortcut_ButtonForm.Text1 and a handler key into butpat, then returns without opening anything.
' Otherwise it disables the main form, often calls unloadframe, sets mode fields such as meLoadAs,
' myReportType or myType on the target form, shows it (in many cases beside a ShadowForm passed to
' ShadoAlign), and focuses its first input. Some targets are new instances kept in shared arrays
' whose counters are raised first; others are reused default instances. The OPD, IPD and diagnosis
' handlers do nothing at all unless CompanyModule.comptype matches.
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.Drawing.Text
Imports System.Management


Partial Friend Class mainform
    Inherits System.Windows.Forms.Form
    '______________________________________________________________________________
    '
    '          CLASS START 
    '______________________________________________________________________________
    '
    Public Sub classedit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles classedit.Click
        ' In shortcut mode the click only records which menu entry is being assigned. Text1 shows
        ' the caption, and butpat gets this handler's name with a "_click" suffix. Exit Sub keeps
        ' the class list from opening.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Class List"
            butpat = "classedit_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' The main form is disabled before the child opens, and nothing in this handler enables it
        ' again. Its state now depends on code outside this method.
        Me.Enabled = False
        unloadframe()
        ' The counter is raised before the slot is filled, so clsIdx always points at the newest
        ' ClassListForm. For example, if clsIdx is 3, this click stores the form in
        ' newClassListForm(4), and earlier instances stay in their own slots.
        clsIdx = clsIdx + 1
        newClassListForm(clsIdx) = New ClassListForm
        newClassListForm(clsIdx).meLoadAs = "edit"
        ' This target gets the caller's Name as a string. The batch form below is handed the form
        ' object itself through its own meLoadFrom.
        newClassListForm(clsIdx).meLoadFrom = Me.Name
        ' Each call adds a separate ShadowForm under its own IndexShadow slot rather than reusing
        ' one, so every open child can have its own shadow.
        IndexShadow = IndexShadow + 1
        newShadowForm(IndexShadow) = New ShadowForm
        ' The shadow is shown first and then given the class list through ShadoAlign. This handler
        ' never calls Show on the ClassListForm itself.
        newShadowForm(IndexShadow).Show()
        newShadowForm(IndexShadow).ShadoAlign(newClassListForm(clsIdx))
        newClassListForm(clsIdx).DGV.Focus()
    End Sub
    '_______________________________________________________
    '
    '           Batch
    '_______________________________________________________
    '
    Private Sub menuSchoolBatchList_Click(sender As Object, e As EventArgs) Handles menuSchoolBatchList.Click
        ' Same shortcut branch as above, with the caption "Batch List". The key stored in butpat
        ' is this handler's name.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Batch List"
            butpat = "menuSchoolBatchList_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ' sbaIndex is raised before use, as clsIdx is above. The batch form opens in "add" mode,
        ' and focus goes to txtClassName so typing can start at once.
        sbaIndex = sbaIndex + 1
        newSchoolBatchAddFrom(sbaIndex) = New SchoolNewBatchForm
        newSchoolBatchAddFrom(sbaIndex).meLoadAs = "add"
        newSchoolBatchAddFrom(sbaIndex).meLoadFrom = Me
        IndexShadow = IndexShadow + 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newShadowForm(IndexShadow).ShadoAlign(newSchoolBatchAddFrom(sbaIndex))
        newSchoolBatchAddFrom(sbaIndex).txtClassName.Focus()
    End Sub
    '_______________________________________________________
    '
    '           Subject
    '_______________________________________________________
    '
    Public Sub subedit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles subedit.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Subject List"
            butpat = "subedit_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' Unlike the class and batch handlers, the subject list is the shared default form
        ' instance, with ShadowForm2 as its fixed shadow.
        Me.Enabled = False
        unloadframe()
        ' Close is called before Show so a ShadowForm2 still open from an earlier use is closed
        ' first. In VB, touching a default form instance after it has been closed gives a fresh
        ' one, so Show then works on a clean shadow.
        ShadowForm2.Close()
        ShadowForm2.Show()
        ' meLoadAs is set before ShadoAlign receives the subject list, so the mode is already in
        ' place when the form is aligned and focused.
        subjectlistform.meLoadAs = "edit"
        ShadowForm2.ShadoAlign(subjectlistform)
        subjectlistform.DGV.Focus()
    End Sub
    '______________________________________________________________________________
    '
    '          REPORTS
    '______________________________________________________________________________
    '
    Private Sub menuFacultySalarySummary_Click(sender As Object, e As EventArgs) Handles menuFacultySalarySummary.Click
        ' The four salary-report handlers differ only in caption, butpat key and the myReportType
        ' string. All four open the same FacultySalaryReportForm.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Faculty Summary"
            butpat = "menuFacultySalarySummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ' "facSummary" picks the faculty summary. The register, course summary and course register
        ' handlers pass "facRegister", "courseSummary" and "courseRegister" instead.
        FacultySalaryReportForm.myReportType = "facSummary"
        ' As with ShadowForm2, ReportShadowForm is closed and then shown so the default instance
        ' starts fresh before it is aligned with the report form.
        ReportShadowForm.Close() : ReportShadowForm.Show()
        ReportShadowForm.ShadoAlign(FacultySalaryReportForm)
        ' Focus lands on the start date, which is the first thing the user fills in on every one
        ' of these reports.
        FacultySalaryReportForm.txtDateFrom.Focus()
    End Sub
    Private Sub menuFacultySalaryRegister_Click(sender As Object, e As EventArgs) Handles menuFacultySalaryRegister.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Faculty Register"
            butpat = "menuFacultySalaryRegister_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ' Same flow as the faculty summary. Only the report type string changes, to "facRegister".
        FacultySalaryReportForm.myReportType = "facRegister"
        ReportShadowForm.Close() : ReportShadowForm.Show()
        ReportShadowForm.ShadoAlign(FacultySalaryReportForm)
        FacultySalaryReportForm.txtDateFrom.Focus()
    End Sub
    '__________________________________________________________________________________________
    Private Sub menuCourseSalarySummary_Click(sender As Object, e As EventArgs) Handles menuCourseSalarySummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Course Summary"
            butpat = "menuCourseSalarySummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ' Course summary uses the same report form and shadow. The type string "courseSummary" is
        ' what sets it apart.
        FacultySalaryReportForm.myReportType = "courseSummary"
        ReportShadowForm.Close() : ReportShadowForm.Show()
        ReportShadowForm.ShadoAlign(FacultySalaryReportForm)
        FacultySalaryReportForm.txtDateFrom.Focus()
    End Sub
    Private Sub menuCourseSalaryRegister_Click(sender As Object, e As EventArgs) Handles menuCourseSalaryRegister.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Course Register"
            butpat = "menuCourseSalaryRegister_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ' "courseRegister" completes the four report types that FacultySalaryReportForm is opened
        ' with from this menu.
        FacultySalaryReportForm.myReportType = "courseRegister"
        ReportShadowForm.Close() : ReportShadowForm.Show()
        ReportShadowForm.ShadoAlign(FacultySalaryReportForm)
        FacultySalaryReportForm.txtDateFrom.Focus()
    End Sub
    '_____________________________________________________________________________
    '.   PUC
    '_____________________________________________________________________________
    '
    Private Sub menuNewPUC_Click(sender As Object, e As EventArgs) Handles menuNewPUC.Click
        ' The two "new PUC" handlers both open the shared PUCForm. They differ in the fuel type
        ' they set and the field that gets focus.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "New PUC Diesel"
            butpat = "menuNewPUC_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ' unloadframe runs before the PUC form is set up. The form is shown directly, with no
        ' shadow form.
        unloadframe()
        ' myType is set before Show so the form already has "DIESEL" when it appears. The petrol
        ' handler passes "PETROL" the same way.
        PUCForm.myType = "DIESEL"
        PUCForm.Show()
        ' For diesel, input starts at txtCname. The petrol handler starts at txtFuelType instead.
        PUCForm.txtCname.Focus()
    End Sub
    '_______________________________________________________________________
    Private Sub menuNewPUCPetrol_Click(sender As Object, e As EventArgs) Handles menuNewPUCPetrol.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "New PUC Petrol"
            butpat = "menuNewPUCPetrol_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        PUCForm.myType = "PETROL"
        PUCForm.Show()
        ' For petrol, the cursor starts on the fuel type field rather than the customer name
        ' field.
        PUCForm.txtFuelType.Focus()
    End Sub
    '________________________________________________________________________
    Private Sub menuEditPUC_Click(sender As Object, e As EventArgs) Handles menuEditPUC.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Edit PUC"
            butpat = "menuEditPUC_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' The edit handler opens the PUC list in "edit" mode beside ShadowForm3, which is closed
        ' and re-shown like the other shared shadows.
        Me.Enabled = False
        unloadframe()
        ShadowForm3.Close()
        ShadowForm3.Show()
        PUCListForm.meLoadAs = "edit"
        ' meCallFrom is handed the main form object, so the list has a reference to the form that
        ' opened it.
        PUCListForm.meCallFrom = Me
        ShadowForm3.ShadoAlign(PUCListForm)
        PUCListForm.DGV.Focus()
    End Sub
    '_______________________________________________________________________
    Private Sub menuDelePUC_Click(sender As Object, e As EventArgs) Handles menuDelePUC.Click
        ' This handler has only the shortcut branch. When shortClick is not 1, the click has no
        ' effect.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Delete PUC"
            butpat = "menuDelePUC_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        End If
    End Sub
    '_____________________________________________________________________________
    '.   PUC REPORT
    '____________________________________________________________________________
    '
    Private Sub menuPUCDailyReport_Click(sender As Object, e As EventArgs) Handles menuPUCDailyReport.Click
        ' The daily and monthly PUC report handlers differ only in caption, butpat key and the
        ' myReportType value ("daily" or "monthly").
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "PUC Daily Report"
            butpat = "menuPUCDailyReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ' ShadowForm3 is also the shadow for the PUC list. Closing it first means any earlier use
        ' is closed before it is aligned with the report form.
        ShadowForm3.Close()
        ShadowForm3.Show()
        PUCReportForm.myReportType = "daily"
        ShadowForm3.ShadoAlign(PUCReportForm)
        PUCReportForm.txtDateFrom.Focus()
    End Sub
    '________________________________________________________________________
    Private Sub menuPUCMonthlyReport_Click(sender As Object, e As EventArgs) Handles menuPUCMonthlyReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "PUC Monthly Rep"
            butpat = "menuPUCMonthlyReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ShadowForm3.Close()
        ShadowForm3.Show()
        ' Setting "monthly" here, instead of "daily", is the only difference from the daily report
        ' path.
        PUCReportForm.myReportType = "monthly"
        ShadowForm3.ShadoAlign(PUCReportForm)
        PUCReportForm.txtDateFrom.Focus()
    End Sub
    '_______________________________________________________
    '
    '           OPD
    '_______________________________________________________
    Private Sub menuOpdNew_Click(sender As Object, e As EventArgs) Handles menuOpdNew.Click
        ' The whole handler is inside the comptype check. For any company type other than
        ' "HOSPITAL", even the shortcut assignment is skipped and the click does nothing.
        If CompanyModule.comptype = "HOSPITAL" Then
            If shortClick = 1 Then
                Shortcut_ButtonForm.Text1.Text = "O.P.D."
                butpat = "menuOpdNew_click"
                Shortcut_ButtonForm.Activate()
                Shortcut_ButtonForm.Text1.Visible = True
                Exit Sub
            End If
            ' This path does not call unloadframe, unlike most handlers in this class. The OPD
            ' form is also shown directly, with no shadow form.
            Me.Enabled = False
            ' opdIndex is raised first, so each click gets a new OpdRegistrationForm in its own
            ' slot of newOPDForm.
            opdIndex = opdIndex + 1
            newOPDForm(opdIndex) = New OpdRegistrationForm
            newOPDForm(opdIndex).myDocType = "OPD"
            newOPDForm(opdIndex).meLoadAs = "new"
            ' meLoadFrom is the literal "mainform" here, not Me.Name. The form gets a fixed string
            ' whatever this form's Name is.
            newOPDForm(opdIndex).meLoadFrom = "mainform"
            newOPDForm(opdIndex).Show()
            newOPDForm(opdIndex).txtPatientPre.Focus()
            ' SendKeys sends a Home keystroke to the control that now has focus. This puts the
            ' caret at the start of txtPatientPre.
            SendKeys.Send("{Home}")
        End If
    End Sub
    '________________________________________________________________________
    Private Sub menuOpdRegister_Click(sender As Object, e As EventArgs) Handles menuOpdRegister.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "O.P.D.Register"
            butpat = "menuOpdRegister_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' The register form is shown and then disabled right away. The period picker opened next
        ' is what the user works with first.
        Me.Enabled = False
        unloadframe()
        OpdRegisterForm.meLoadAs = "register"
        OpdRegisterForm.Show()
        OpdRegisterForm.Enabled = False
        ' A new Selectperiodform is created for each click under spIndex. myWork carries the
        ' register form's Name so the picker knows which form it is choosing dates for.
        spIndex = spIndex + 1
        newSelectPeriodForm(spIndex) = New Selectperiodform
        newSelectPeriodForm(spIndex).myWork = OpdRegisterForm.Name
        ' Both meCallFrom and meFocusTo are the main form, not the register form.
        newSelectPeriodForm(spIndex).meCallFrom = Me
        newSelectPeriodForm(spIndex).meFocusTo = Me
        IndexShadow = IndexShadow + 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        ' Both dates are preset to today in "dd-MM-yyyy" form. For example, day 5 of month 3 gives
        ' "05-03-" plus the four-digit year. This runs before ShadoAlign, whereas the IPD register
        ' handler aligns first and fills the dates after.
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(Today.Date, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(Today.Date, "dd-MM-yyyy")
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        ' Check_Dates is called last, after both date boxes hold today's date, so it works on the
        ' preset values.
        newSelectPeriodForm(spIndex).Check_Dates()
    End Sub
    '_______________________________________________________
    '
    '           CONSULTANT
    '_______________________________________________________
    '
    Private Sub menuConsultantMaster_Click(sender As Object, e As EventArgs) Handles menuConsultantMaster.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Consultant Master"
            butpat = "menuConsultantMaster_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' The consultant and department handlers neither call unloadframe nor use a shadow form.
        ' They show the form directly and focus its grid.
        Me.Enabled = False
        ConsultantMasterForm.Show()
        ConsultantMasterForm.DGV.Focus()
    End Sub
    '________________________________________________________________________
    Private Sub menuConsultantDepartmentMaster_Click(sender As Object, e As EventArgs) Handles menuConsultantDepartmentMaster.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Department Master"
            butpat = "menuConsultantDepartmentMaster_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ' DepartmentMasterForm serves two menu entries. meLoadAs "department" here and "special"
        ' in the specialization handler decide which master it works on, so the value must be set
        ' before Show.
        DepartmentMasterForm.meLoadAs = "department"
        DepartmentMasterForm.Show()
        DepartmentMasterForm.DGV.Focus()
    End Sub
    '_______________________________________________________
    Private Sub menuConsultantSpecializationMaster_Click(sender As Object, e As EventArgs) Handles menuConsultantSpecializationMaster.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Spec. Master"
            butpat = "menuConsultantSpecializationMaster_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ' Same form as the department master, switched by meLoadAs "special".
        DepartmentMasterForm.meLoadAs = "special"
        DepartmentMasterForm.Show()
        DepartmentMasterForm.DGV.Focus()
    End Sub
    '_______________________________________________________
    '
    '           HOSPITAL
    '_______________________________________________________
    '
    Private Sub menuHospitalCaseMaster_Click(sender As Object, e As EventArgs) Handles menuHospitalCaseMaster.Click
        ' The butpat key here ends in "_Click" with a capital C, while the other handlers use
        ' "_click". Any exact string compare on butpat would see this difference.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Case Master"
            butpat = "menuHospitalCaseMaster_Click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        CaseMasterForm.Show()
        CaseMasterForm.DGV.Focus()
    End Sub
    Private Sub menuHospitalChargesGroupMaster_Click(sender As Object, e As EventArgs) Handles menuHospitalChargesGroupMaster.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Charges Group Master"
            butpat = "menuHospitalChargesGroupMaster_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' The charges group master opens like the case master, as a shared form shown directly
        ' with focus on its grid.
        Me.Enabled = False
        HospitalChargesGroupMasterForm.Show()
        HospitalChargesGroupMasterForm.DGV.Focus()
    End Sub
    Private Sub menuHospitalChargesMaster_Click(sender As Object, e As EventArgs) Handles menuHospitalChargesMaster.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Charges Master"
            butpat = "menuHospitalChargesMaster_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ' HospitalChargesForm follows the same direct show-and-focus pattern as the other hospital
        ' masters.
        HospitalChargesForm.Show()
        HospitalChargesForm.DGV.Focus()
    End Sub
    '_______________________________________________________
    '
    '           HOSPITAL ROOM
    '_______________________________________________________
    '
    Private Sub menuRoomMaster_Click(sender As Object, e As EventArgs) Handles menuRoomMaster.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Room Master"
            butpat = "menuRoomMaster_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' Room master uses the same direct pattern, with no unloadframe and no shadow.
        Me.Enabled = False
        RoomMasterForm.Show()
        RoomMasterForm.DGV.Focus()
    End Sub

    '________________________________________________________________________
    Private Sub menuIPDRegistration_Click(sender As Object, e As EventArgs) Handles menuIPDRegistration.Click
        ' IPD registration is gated on comptype "HOSPITAL" like OPD. Each click creates a new
        ' IPDRegistrationForm under a raised ipdIndex.
        If CompanyModule.comptype = "HOSPITAL" Then
            If shortClick = 1 Then
                Shortcut_ButtonForm.Text1.Text = "I.P.D."
                butpat = "menuIPDRegistration_click"
                Shortcut_ButtonForm.Activate()
                Shortcut_ButtonForm.Text1.Visible = True
                Exit Sub
            End If
            Me.Enabled = False
            ipdIndex = ipdIndex + 1
            newIPDForm(ipdIndex) = New IPDRegistrationForm
            newIPDForm(ipdIndex).myDocType = "IPD"
            newIPDForm(ipdIndex).meLoadAs = "new"
            newIPDForm(ipdIndex).meLoadFrom = "mainform"
            newIPDForm(ipdIndex).Show()
            ' The setting picks the first field. "D" starts at txtCase, and any other value, empty
            ' included, starts at txtOPDno. In both cases Home moves the caret to the start of the
            ' field.
            If setupmodule.Setting.IpdDirectOrFromOpd = "D" Then
                newIPDForm(ipdIndex).txtCase.Focus()
                SendKeys.Send("{Home}")
            Else
                newIPDForm(ipdIndex).txtOPDno.Focus()
                SendKeys.Send("{Home}")
            End If
        End If
    End Sub
    '________________________________________________________________________
    Private Sub menuIPDRegister_Click(sender As Object, e As EventArgs) Handles menuIPDregister.Click
        ' Same flow as the OPD register, but inside the hospital gate, so other company types get
        ' neither the form nor a shortcut assignment.
        If CompanyModule.comptype = "HOSPITAL" Then
            If shortClick = 1 Then
                Shortcut_ButtonForm.Text1.Text = "I.P.D.Register"
                butpat = "menuIPDRegister_click"
                Shortcut_ButtonForm.Activate()
                Shortcut_ButtonForm.Text1.Visible = True
                Exit Sub
            End If
            Me.Enabled = False
            unloadframe()
            IPDRegisterForm.meLoadAs = "register"
            IPDRegisterForm.Show()
            IPDRegisterForm.Enabled = False
            spIndex = spIndex + 1
            newSelectPeriodForm(spIndex) = New Selectperiodform
            newSelectPeriodForm(spIndex).myWork = IPDRegisterForm.Name
            newSelectPeriodForm(spIndex).meCallFrom = Me
            newSelectPeriodForm(spIndex).meFocusTo = Me
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            ' Here the picker is aligned with its shadow before today's date is written into both
            ' boxes, the reverse of the OPD register order. Check_Dates still runs last.
            newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
            newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(CType(Today.Date, Date), "dd-MM-yyyy")
            newSelectPeriodForm(spIndex).txtDateTo.Text = Format(CType(Today.Date, Date), "dd-MM-yyyy")
            newSelectPeriodForm(spIndex).Check_Dates()
        End If
    End Sub
    '_______________________________________________________
    '
    '           Diagnosis
    '_______________________________________________________
    '
    Private Sub menuDiagnosisTestMaster_Click(sender As Object, e As EventArgs) Handles menuDiagnosisTestMaster.Click
        ' Test master and category master both run for company type "HOSPITAL" or "LABORATORY".
        ' Any other type makes the click do nothing.
        If CompanyModule.comptype = "HOSPITAL" Or CompanyModule.comptype = "LABORATORY" Then
            If shortClick = 1 Then
                Shortcut_ButtonForm.Text1.Text = "Test Master"
                butpat = "menuDiagnosisTestMaster_click"
                Shortcut_ButtonForm.Activate()
                Shortcut_ButtonForm.Text1.Visible = True
                Exit Sub
            End If
            Me.Enabled = False
            unloadframe()
            ' meLoadAs is "sublab" for both the test master and the category master, set before
            ' each form is shown.
            DiagnosisTestMasterForm.meLoadAs = "sublab"
            DiagnosisTestMasterForm.Show()
            DiagnosisTestMasterForm.DGV.Focus()
        End If
    End Sub
    '_______________________________________________________
    '
    '           Diagnosis category
    '_______________________________________________________
    '
    Private Sub menuDiagnosisCategaryMaster_Click(sender As Object, e As EventArgs) Handles menuDiagnosisCategaryMaster.Click
        If CompanyModule.comptype = "HOSPITAL" Or CompanyModule.comptype = "LABORATORY" Then
            If shortClick = 1 Then
                Shortcut_ButtonForm.Text1.Text = "Test Cat. Master"
                butpat = "menuDiagnosisCategaryMaster_click"
                Shortcut_ButtonForm.Activate()
                Shortcut_ButtonForm.Text1.Visible = True
                Exit Sub
            End If
            Me.Enabled = False
            unloadframe()
            ' The category form gets the same "sublab" mode and grid focus as the test master, and
            ' unloadframe runs first in both.
            DiagnosisTestCategaryForm.meLoadAs = "sublab"
            DiagnosisTestCategaryForm.Show()
            DiagnosisTestCategaryForm.DGV.Focus()
        End If
    End Sub
End Class
