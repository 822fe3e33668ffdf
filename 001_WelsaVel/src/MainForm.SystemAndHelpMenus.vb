' Handles the main form's system, help, company, payment and school menu items. Most handlers
' follow one of two paths: when shortClick is 1 the click only sets a label on Shortcut_ButtonForm
' and stores the handler name in butpat, otherwise the main form is disabled, unloadframe runs and
' a target form is shown. Long tasks show WaitShadow aligned to pleasewaitform, do the work, then
' close both, call loadframe and re-enable the form. The balance queries run on BackgroundWorker
' threads that write a shared field, which the completion handler then shows; logout hands a user
' id to a worker that clears the login remark.
Imports System.ComponentModel

Partial Class mainform
    Inherits Form

    ''' <summary>
    ''' Runs the conversion on the UI thread, so pleasewaitform.Refresh is what lets the labels
    ''' paint before the work blocks. The conversion runs only when DataFrom is "server"; any other
    ''' value shows a message, and both paths close the wait forms and restore the main form the
    ''' same way.
    ''' </summary>
    Private Sub menuConvertDatabaseSqltoAccess_Click(sender As Object, e As EventArgs) Handles menuConvertDatabaseSqltoAccess.Click
        Me.Enabled = False
        unloadframe()
        ' Close then Show resets the shadow form before it is aligned to the wait form.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Converting Data"
        pleasewaitform.lblMsg2.Text = "from Sql to Access"
        pleasewaitform.Refresh()
        If DataFrom = "server" Then
            ConvertDatabase_SqltoMsAccess()
        Else
            MsgBox("Your database not in Sql Format")
        End If
        WaitShadow.Close()
        pleasewaitform.Close()
        loadframe()
        Me.Enabled = True
        Activate()
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Uses the same wait-form sequence as the conversion handler, but it calls
    ''' DownloadDatabase_SqltoMsAccess without checking DataFrom.
    ''' </summary>
    Private Sub menuDownloadDataFromServer_Click(sender As Object, e As EventArgs) Handles menuDownloadDataFromServer.Click
        Me.Enabled = False
        unloadframe()
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Download Data"
        pleasewaitform.lblMsg2.Text = "from Server"
        pleasewaitform.Refresh()

        DownloadDatabase_SqltoMsAccess()

        WaitShadow.Close()
        pleasewaitform.Close()
        loadframe()
        Me.Enabled = True
        Activate()
        Me.Focus()
    End Sub

    Private Sub MenuPOSMachines_Click(sender As Object, e As EventArgs) Handles MenuPOSMachines.Click
        ' When shortClick is 1 the click is being recorded for a shortcut button, so only the
        ' label and butpat are set, and the list is not opened.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "POS Machines"
            butpat = "MenuPOSMachines_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            ' The main form stays disabled while PosMachineList is open; nothing in this handler
            ' re-enables it.
            Me.Enabled = False
            unloadframe()
            PosMachineList.Show()
            PosMachineList.DGV.Focus()
        End If
    End Sub

    Private Sub MenuPOSMachinesMapping_Click(sender As Object, e As EventArgs) Handles MenuPOSMachinesMapping.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "POS Mapping"
            butpat = "MenuPOSMachinesMapping_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()
            ' MeLoadFrom gives the mapping form the name of the form that opened it.
            PosMachinesMapping.MeLoadFrom = Me.Name
            PosMachinesMapping.Show()
            PosMachinesMapping.DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Opens the shared login-settings form in "new" mode. meLoadFor selects which login it edits:
    ''' "gst" here, and "ewb" and "einv" in the two handlers below.
    ''' </summary>
    Private Sub menuGSTINloginSetup_Click(sender As Object, e As EventArgs) Handles menuGSTINloginSetup.Click
        Me.Enabled = False
        unloadframe()
        WaitShadow.Close()
        WaitShadow.Show()
        EwayBillUserSettingForm.meLoadAs = "new"
        EwayBillUserSettingForm.meLoadFor = "gst"
        ' No Show call is made on EwayBillUserSettingForm here; the form is only reached through
        ' ShadoAlign, after both mode fields have been set.
        WaitShadow.ShadoAlign(EwayBillUserSettingForm)
        EwayBillUserSettingForm.txtName.Focus()
    End Sub
    Private Sub menuEWBloginSetup_Click(sender As Object, e As EventArgs) Handles menuEWBloginSetup.Click
        Me.Enabled = False
        unloadframe()
        WaitShadow.Close()
        WaitShadow.Show()
        EwayBillUserSettingForm.meLoadAs = "new"

        EwayBillUserSettingForm.meLoadFor = "ewb"
        WaitShadow.ShadoAlign(EwayBillUserSettingForm)
        EwayBillUserSettingForm.txtName.Focus()
    End Sub
    Private Sub menuEINVLoginSetup_Click(sender As Object, e As EventArgs) Handles menuEINVLoginSetup.Click
        Me.Enabled = False
        unloadframe()
        WaitShadow.Close()
        WaitShadow.Show()

        EwayBillUserSettingForm.meLoadAs = "new"

        EwayBillUserSettingForm.meLoadFor = "einv"

        WaitShadow.ShadoAlign(EwayBillUserSettingForm)
        EwayBillUserSettingForm.txtName.Focus()

    End Sub

    ''' <summary>
    ''' Unlike the conversion handlers, this one returns as soon as the worker starts. The main form
    ''' stays disabled and the wait forms stay up until EWB_EINV_Balance_RunWorkerCompleted undoes
    ''' them.
    ''' </summary>
    Private Sub menuGSTCreditStatus_Click(sender As Object, e As EventArgs) Handles menuGSTCreditStatus.Click
        Me.Enabled = False
        unloadframe()
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Getting Balance"
        ' Refresh paints the label at once, before the worker starts and the handler returns.
        WaitShadow.Refresh()
        pleasewaitform.Refresh()


        ' A new worker is created on each click, and its handlers are attached just before
        ' RunWorkerAsync; it is not stored anywhere.
        Dim bgwEWB_EINV_Balance As New BackgroundWorker

        AddHandler bgwEWB_EINV_Balance.DoWork, AddressOf EWB_EINV_Balance_DoWork
        AddHandler bgwEWB_EINV_Balance.RunWorkerCompleted, AddressOf EWB_EINV_Balance_RunWorkerCompleted
        bgwEWB_EINV_Balance.RunWorkerAsync()

    End Sub
    ''' <summary>
    ''' Runs on a worker thread. It serialises
    ''' {"eKyc":{"loginid":..,"compname":..,"city":..,"type":"ALL"}} with JavaScriptSerializer and
    ''' sends that JSON to the login web service. The reply goes into the shared field
    ''' MyEWB_EINV_Balance, not e.Result. Any exception is caught and dropped, so on failure the
    ''' field keeps whatever value it held before.
    ''' </summary>
    Private Sub EWB_EINV_Balance_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            Dim obj = New With {.eKyc = New With {.loginid = CuInfo.licNo, .compname = compname, .city = compcity, .type = "ALL"}}
            Dim js As System.Web.Script.Serialization.JavaScriptSerializer = New System.Web.Script.Serialization.JavaScriptSerializer()
            Dim mylist As String = String.Empty
            mylist = js.Serialize(obj)

            Dim loginSer As New appLoginSer.appLoginSer1
            MyEWB_EINV_Balance = loginSer.EWB_EINV_Balance(mylist)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Raised on the UI thread once DoWork ends, whether or not the call succeeded. It shows
    ''' MyEWB_EINV_Balance, then closes the wait forms and restores the main form.
    ''' </summary>
    Private Sub EWB_EINV_Balance_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        MsgBox("E-Way Bill and E-Invoice Api Balance is " & MyEWB_EINV_Balance)
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        loadframe()

        Activate()
        Me.Focus()

    End Sub
    ''' <summary>
    ''' Follows the same background pattern as the credit-status query, with the reply stored in
    ''' WhatsApp_Balance.
    ''' </summary>
    Private Sub MenuWhatsAppBalance_Click(sender As Object, e As EventArgs) Handles MenuWhatsAppBalance.Click
        Me.Enabled = False
        unloadframe()
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Getting Balance"
        WaitShadow.Refresh()
        pleasewaitform.Refresh()


        Dim bgw As New BackgroundWorker
        AddHandler bgw.DoWork, AddressOf WhatsApp_Balance_DoWork
        AddHandler bgw.RunWorkerCompleted, AddressOf WhatsApp_Balance_RunWorkerCompleted
        bgw.RunWorkerAsync()

    End Sub
    ''' <summary>
    ''' Sends the same payload shape, including type "ALL", to GetWhatsAppApi_Balance. Exceptions
    ''' are discarded the same way.
    ''' </summary>
    Private Sub WhatsApp_Balance_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            Dim obj = New With {.eKyc = New With {.loginid = CuInfo.licNo, .compname = compname, .city = compcity, .type = "ALL"}}
            Dim js As System.Web.Script.Serialization.JavaScriptSerializer = New System.Web.Script.Serialization.JavaScriptSerializer()
            Dim mylist As String = String.Empty
            mylist = js.Serialize(obj)

            Dim loginSer As New appLoginSer.appLoginSer1
            WhatsApp_Balance = loginSer.GetWhatsAppApi_Balance(mylist)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Shows WhatsApp_Balance as text; if the call failed, this is whatever the field held before.
    ''' </summary>
    Private Sub WhatsApp_Balance_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)

        MsgBox("WhatsApp Api Balance is " & WhatsApp_Balance)
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        loadframe()

        Activate()
        Me.Focus()
    End Sub


    ''' <summary>
    ''' Passes the current compid to BackupYearForm as myOldId for a direct year change. Unlike most
    ''' handlers, unloadframe runs after the form is shown.
    ''' </summary>
    Sub menuChangeYear_Click(sender As Object, e As EventArgs) Handles menuChangeYear.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Change Year"
            butpat = "menuChangeYear_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            BackupYearForm.myOldId = compid
            BackupYearForm.meLoadAs = "direct"
            BackupYearForm.Show()
            unloadframe()
        End If
    End Sub

    ''' <summary>
    ''' Logs out in a fixed order: the session is closed, the user and company labels on MainMdi are
    ''' cleared, the desktop is reset through PbDesktop_Click, and last is shown with meLoadFrom
    ''' "last" before the login-table worker starts.
    ''' </summary>
    Sub menuLogout_Click(eventSender As Object, eventArgs As EventArgs) Handles menuLogout.Click
        Dim loggedOutId As Double = currentuserID
        CloseUser(currentuserID)

        MainMdi.LblUser.Text = ""
        MainMdi.LblCompName.Text = ""

        Me.Enabled = False

        PbDesktop_Click()

        unloadframe()

        last.meLoadFrom = "last"
        last.Show()

        ' The login table update runs in the background after last is shown. It has no completion
        ' handler, so nothing waits for it. CloseUser has already set currentuserID to 0, so the
        ' worker is handed the id of the user who logs out.
        Dim bgwLogout As New BackgroundWorker

        AddHandler bgwLogout.DoWork, AddressOf bgwLogout_DoWork

        bgwLogout.RunWorkerAsync(loggedOutId)

    End Sub

    ''' <summary>
    ''' Leaves the way logout does, but without CloseUser or the login-table update, and it closes
    ''' companyform before showing last.
    ''' </summary>
    Sub directquit_Click(eventSender As Object, eventArgs As EventArgs) Handles directquit.Click

        Me.Enabled = False

        PbDesktop_Click()

        unloadframe()

        companyform.Close()
        last.meLoadFrom = "last"
        last.Show()
    End Sub




    Sub CalenderMenu_Click(eventSender As Object, eventArgs As EventArgs) Handles CalenderMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Calender"
            butpat = "CalenderMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ' Sets the shared flag checkcalender to 1 before showing calenderform; unloadframe is
            ' not called on this path.
            checkcalender = 1
            calenderform.Show()
        End If
    End Sub


    Sub MenuChangeUser_Click(eventSender As Object, eventArgs As EventArgs) Handles MenuChangeUser.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Change User"
            butpat = "MenuChangeUser_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ' Both references point back to the main form, so changeuserform knows which form
            ' called it and which form to focus.
            changeuserform.meCallFromForm = Me
            changeuserform.meFocusTo = Me
            changeuserform.Show()
            changeuserform.ChangeUserControl1.TxtUserName.TextBox1.Focus()
        End If
    End Sub

    Private Sub menuChangeDesktop_Click(sender As Object, e As EventArgs) Handles menuChangeDesktop.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Dekstop"
            butpat = "menuChangeDesktop_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            ' Only a user whose Desktop right is "Y" gets focus moved back to the main form; for
            ' anyone else the click does nothing.
            If UserPower.Desktop = "Y" Then
                Me.Focus()
            End If
        End If
    End Sub

    Private Sub menuCalc_Click(sender As Object, e As EventArgs) Handles menuCalc.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Calculator"
            butpat = "menuCalc_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()
            ' The main form is passed as both meLoadForm and meLoadObj.
            CalcForm.meLoadForm = Me
            CalcForm.meLoadObj = Me
            CalcForm.Show()
            CalcForm.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Runs on a worker thread that has no RunWorkerCompleted handler. Any exception here,
    ''' including a failed Open, is kept only in the worker's completion state and is never shown.
    ''' e.Argument is the id that menuLogout_Click captured.
    ''' </summary>
    Private Sub bgwLogout_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        Dim cn As OleDb.OleDbConnection = New OleDb.OleDbConnection()
        cn.ConnectionString = connectionStringLogin
        cn.Open()
        Dim sqlString As String = ""
        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        ' For user 3 this builds "update login set remark='' where id=3". It uses
        ' connectionStringLogin, not the company data connection.
        sqlString = "update login set remark='' where id=" & e.Argument
        cmd = New OleDb.OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = sqlString
        cmd.ExecuteNonQuery()
        cn.Close()

    End Sub

    ''' <summary>
    ''' The About screen reuses the form last with meLoadFrom "about", reached through
    ''' ShadowForm.ShadoAlign rather than a direct Show.
    ''' </summary>
    Private Sub menuAbout_Click(sender As Object, e As EventArgs) Handles menuAbout.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "About WAVES"
            butpat = "menuAbout_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ShadowForm.Close()
            ShadowForm.Show()
            last.meLoadFrom = "about"
            ShadowForm.ShadoAlign(last)
        End If

    End Sub
    Private Sub menuLicense_Click(sender As Object, e As EventArgs) Handles menuLicenseAgr.Click

        ' Ctrl+Home is sent after TextBox1 gets focus, so the caret starts at the top of the text.
        AeroForm.Show()
        AeroForm.TextBox1.Focus()
        SendKeys.Send("^{Home}")

    End Sub

    ''' <summary>
    ''' Unlike most handlers, unloadframe is not called before NewUpdatesForm opens.
    ''' </summary>
    Private Sub menuNewUpdates_Click(sender As Object, e As EventArgs) Handles menuNewUpdates.Click
        Me.Enabled = False
        NewUpdatesForm.Show()
    End Sub
    Private Sub menuRegisterCompany_Click(sender As Object, e As EventArgs) Handles menuRegisterCompany.Click
        unloadframe()
        Me.Enabled = False
        newcompanyform.CheckComp = "register"

        newcompanyform.Show()
        ' A five-character compid keeps its first two characters plus "001"; any other length
        ' keeps the first character plus "01". For example, "12345" gives "12001" and "A07" gives
        ' "A01".
        If compid.Length = 5 Then
            newcompanyform.LoadDetail(Mid(compid, 1, 2) & "001")
        Else
            newcompanyform.LoadDetail(Mid(compid, 1, 1) & "01")
        End If

        ' TabControl1 is disabled after the detail loads. A Tab key is sent once DGV has focus, so
        ' focus moves one control forward.
        newcompanyform.TabControl1.Enabled = False
        newcompanyform.Shadow("register")
        newcompanyform.DGV.Focus()
        SendKeys.Send("{Tab}")
    End Sub

    ''' <summary>
    ''' Finds the company master row (type 'ZZZZZ') that shares compid's prefix and opens it for
    ''' direct editing.
    ''' </summary>
    Private Sub menuModifyCompanyMaster_Click(sender As Object, e As EventArgs) Handles menuModifyCompanyMaster.Click
        Dim yo As String = compid
        Dim condtion As String = String.Empty
        ' For a five-character compid the filter matches ids with the same first two characters.
        ' Otherwise it matches ids with the same first character and length 3. With compid "12345"
        ' the condition is type='ZZZZZ' and SUBSTRING(id,1,2)='12'.
        If compid.Length = 5 Then
            condtion = "type='ZZZZZ' and SUBSTRING(id,1,2)='" & Mid(compid, 1, 2) & "'"
        Else
            condtion = "type='ZZZZZ' and SUBSTRING(id,1,1)='" & Mid(compid, 1, 1) & "' and len(id)=3 "
        End If
        Dim retstr As String = String.Empty
        Dim dr As DataRow() = CompDT.Select(condtion)
        ' Only the first matching row is used; with no match, retstr stays empty and LoadDetail
        ' and txtCode get an empty id.
        For i = 0 To dr.Length - 1
            retstr = dr(i).Item("id")
            Exit For
        Next
        newcompanyform.CheckComp = "edit"
        ' User id 1 edits in full mode with focus on txtName. Every other user is flagged meAsUser
        ' "user" and starts at txtState.
        If currentuserID <> 1 Then
            newcompanyform.meAsUser = "user"
        End If
        newcompanyform.meLoadAs = "directedit"
        newcompanyform.Show()
        newcompanyform.LoadDetail(retstr)
        newcompanyform.txtCode.Text = retstr
        If currentuserID <> 1 Then
            newcompanyform.txtState.Focus()
        Else
            newcompanyform.txtName.Focus()
        End If
        ' Restoring compid from yo keeps the current company the same after the edit form has
        ' loaded.
        compid = yo
    End Sub

    Private Sub menuPayAmcOnline_Click(sender As Object, e As EventArgs) Handles menuPayAmcOnline.Click

        ' A fresh UniqueRandomString is stored in GetUniqueId, and its Generate result becomes the
        ' payment form's MyUniqueId. MyTask selects the Renew pay type.
        GetUniqueId = New UniqueRandomString
        Dim yo As String = GetUniqueId.Generate()
        Me.Enabled = False
        PayQrCodeForm.meCallTo = Me.Name
        PayQrCodeForm.MeFocusTo = Me
        PayQrCodeForm.MyUniqueId = yo
        PayQrCodeForm.MyTask = PayQrCodeForm.PayforTypes.Renew
        PayQrCodeForm.Show()
    End Sub


    Private Sub menuPayDueAmount_Click(sender As Object, e As EventArgs) Handles menuPayDueAmount.Click
        ' Opens a fixed payment page through the shell; the main form is not disabled here.
        System.Diagnostics.Process.Start("https://www.payumoney.com/paybypayumoney/#/PAYMENT_LINK_ID")

    End Sub

    '*************************************************************************************************************************
    ' HERE is out patient information
    '*************************************************************************************************************************
    Sub outpatadd_Click()
    End Sub

    Sub outpatdelete_Click()
    End Sub
    Sub outpatedit_Click()
    End Sub

    '*************************************************************************************************************************
    ' HERE is In patient information
    '*************************************************************************************************************************
    Sub indorpatadd_Click()
    End Sub

    Sub indorpatedit_Click()
    End Sub

    Sub indorpatdelete_Click()
    End Sub
    Private Sub outdorpatlistreport_Click()
    End Sub
    Private Sub indorpatlistreport_Click()
    End Sub

    '****************************************************************************
    ' HERE IS SUBJECT ENTRY
    '***************************************************************************

    Sub subadd_Click()
    End Sub

    '*************************************************************************************************************************
    ' HERE is Mapping
    '*************************************************************************************************************************
    Sub mapping_Click(eventSender As Object, eventArgs As EventArgs) Handles mapping.Click
    End Sub

    Sub marks_Click(eventSender As Object, eventArgs As EventArgs)
    End Sub

    Sub menuStudentNewAddmission_Click(eventSender As Object, eventArgs As EventArgs) Handles menuStudentNewAddmission.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "New Admission "
            butpat = "menuStudentNewAddmission_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()
            ' Each click creates a new newadmissionform in the next slot of newStudAdmForm, so
            ' stdIndex counts the forms opened and several can be open at once.
            stdIndex = stdIndex + 1
            newStudAdmForm(stdIndex) = New newadmissionform
            newStudAdmForm(stdIndex).meLoadAs = "new"
            newStudAdmForm(stdIndex).meLoadFrom = Me.Name
            newStudAdmForm(stdIndex).Show()
            newStudAdmForm(stdIndex).txtSName.Focus()
        End If
    End Sub

    Private Sub menuStudentAddmissionList_Click(sender As Object, e As EventArgs) Handles menuStudentAddmissionList.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Admission List"
            butpat = "menuStudentAddmissionList_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()
            stdlIndex = stdlIndex + 1
            newStudentListForm(stdlIndex) = New StudentListForm
            ' meLoadAs gets Me.Name here, not a mode word like the "new" that the entry forms use.
            newStudentListForm(stdlIndex).meLoadAs = Me.Name
            newStudentListForm(stdlIndex).meLoadFrom = Me.Name
            newStudentListForm(stdlIndex).Show()
            newStudentListForm(stdlIndex).DGV.Focus()
        End If
    End Sub

    Private Sub menuFeesEmiStructure_Click(sender As Object, e As EventArgs) Handles menuFeesEmiStructure.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Fees EMI Stur."
            butpat = "menuFeesEmiStructure_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        End If
    End Sub

    Private Sub menuFeesEmiStructureList_Click(sender As Object, e As EventArgs) Handles menuFeesEmiStructureList.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Fees EMI List"
            butpat = "menuFeesEmiStructureList_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        End If
    End Sub

    Private Sub menuFaculrySalaryEntry_Click(sender As Object, e As EventArgs) Handles menuFaculrySalaryEntry.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Faculty Salary Entry"
            butpat = "menuFaculrySalaryEntry_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()
            ' Uses the same slot pattern with fsIndex; the payroll form opens in "new" mode with
            ' focus on txtEntryDate.
            fsIndex = fsIndex + 1
            newFacultySalaryEntryForm(fsIndex) = New FacultyPayrolForm
            newFacultySalaryEntryForm(fsIndex).meLoadAs = "new"
            newFacultySalaryEntryForm(fsIndex).meLoadFrom = Me.Name
            newFacultySalaryEntryForm(fsIndex).Show()
            newFacultySalaryEntryForm(fsIndex).txtEntryDate.Focus()
        End If
    End Sub

    Private Sub menuFacultySalaryList_Click(sender As Object, e As EventArgs) Handles menuFacultySalaryList.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Faculty Salary List"
            butpat = "menuFacultySalaryList_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()
            fslIndex = fslIndex + 1
            newFacultiSalaryListForm(fslIndex) = New FacultyPayrolListForm
            newFacultiSalaryListForm(fslIndex).meLoadAs = "list"
            newFacultiSalaryListForm(fslIndex).meLoadFrom = Me.Name
            newFacultiSalaryListForm(fslIndex).Show()
            newFacultiSalaryListForm(fslIndex).txtDateFrom.Focus()
            ' Home is sent after txtDateFrom gets focus, so the caret starts at the beginning of
            ' the date.
            SendKeys.Send("{Home}")
        End If
    End Sub

    Sub menustudent_ledger_Click(eventSender As Object, eventArgs As EventArgs) Handles menustudent_ledger.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Students Ledger"
            butpat = "menustudent_ledger_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ' The ledger form is filled by updateAlllist before it is shown. When the grid has no
            ' rows, the form is closed, alIndex is decremented so the slot is reused, and the main
            ' form is restored without unloadframe running.
            alIndex = alIndex + 1
            newAllLedgerForm(alIndex) = New AllLedgerFormNew
            newAllLedgerForm(alIndex).myRecord = "student"
            newAllLedgerForm(alIndex).Refresh()
            newAllLedgerForm(alIndex).updateAlllist()
            If newAllLedgerForm(alIndex).DGV.Rows.Count > 0 Then
                newAllLedgerForm(alIndex).Show()
                newAllLedgerForm(alIndex).DGV.Focus()
                ' unloadframe runs only once a ledger that has rows is shown.
                unloadframe()
            Else
                MsgBox("NO RECORD FOUND")
                newAllLedgerForm(alIndex).Close()
                alIndex = alIndex - 1
                Me.Enabled = True
                Activate()
                Me.Focus()
            End If
        End If
    End Sub
End Class
