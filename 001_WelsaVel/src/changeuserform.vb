' Serves as a switch-user lock screen. On load it ends the current user's session, logs a Log-Out
' entry, fills the main window area and centres two overlaid panels: one for login and one for
' changing the password. The name box's Validating handler passes the typed name to
' PowerModule.pass2, and its result is read back through the shared confirmuserpass flag.
' BtnLogin_Click then checks the password and calls Exit_FromMe. Exit_FromMe asks
' LoadUserWiseCompany whether the user may work in the current compid, which that function may
' change. It then opens a form picked by user type, returns to the calling form, or shows StopForm
' with the messages LoadUserWiseCompany left in info1, stopMsg1 and stopMsg2.
Option Explicit On
Friend Class changeuserform
    Inherits System.Windows.Forms.Form
#Region " Fields "
    ''' <summary>
    ''' Form that opened this screen. It must be set before login, because LoadUserWiseCompany,
    ''' BtnLogin_Click and Exit_FromMe all read its Name to choose a branch, and the default return
    ''' path enables and focuses it.
    ''' </summary>
    Public meCallFromForm As Form
    ''' <summary>
    ''' Late-bound control to focus on return. Exit_FromMe calls focus() on it inside a Try, so
    ''' Nothing or an object without that method is silently skipped.
    ''' </summary>
    Public meFocusTo As Object
    Public ChangeMe As String
    ''' <summary>
    ''' Heading shown on StopForm. LoadUserWiseCompany overwrites it on a non-mainform refusal, and
    ''' nothing resets it, so the new text stays for later refusals on the same instance.
    ''' </summary>
    Dim info1 As String = "Sorry!"
    ''' <summary>
    ''' Filled by LoadUserWiseCompany when access is refused, then copied to StopForm by
    ''' Exit_FromMe.
    ''' </summary>
    Dim stopMsg1 As String = String.Empty
    Dim stopMsg2 As String = String.Empty
#End Region
#Region " Change_User "


    ''' <summary>
    ''' Closes the current user first, so the screen always starts with nobody logged in and the MDI
    ''' user label empty.
    ''' </summary>
    Private Sub changeuserform_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        UserPowerModule.CloseUser(currentuserID)
        MainMdi.LblUser.Text = ""
        unloadframe()
        ChangeMe = "no"
        ' The form's own size has to be set before the panels are centred, because the centring
        ' below reads Me.Width and Me.Height.
        Me.Height = CInt(mainheight)
        Me.Width = CInt(mainwidth)
        Me.Left = 0
        Me.Top = 0
        ' Centres the panel. For example, a form width of 1024 and a panel width of 400 give Left
        ' = (1024 - 400) / 2 = 312.
        Me.ChangeUserPasswordControl1.Left = (Me.Width - Me.ChangeUserPasswordControl1.Width) / 2
        Me.ChangeUserPasswordControl1.Top = (Me.Height - Me.ChangeUserPasswordControl1.Height) / 2
        Me.ChangeUserControl1.WavesToggleButton1.Visible = False
        Me.ChangeUserControl1.Label3.Visible = False
        Me.ChangeUserControl1.Left = (Me.Width - Me.ChangeUserControl1.Width) / 2
        Me.ChangeUserControl1.Top = (Me.Height - Me.ChangeUserControl1.Height) / 2
        Me.ChangeUserControl1.TxtUserName.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
        Me.ChangeUserControl1.TxtUserPass.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)

        ' The login panel's boxes and buttons are wired here rather than in the designer. Only the
        ' Cancel button of the password panel gets a handler.
        AddHandler Me.ChangeUserControl1.TxtUserName.Enter, AddressOf TxtUser_Enter
        AddHandler Me.ChangeUserControl1.TxtUserName.KeyPress, AddressOf Text1_KeyPress
        AddHandler Me.ChangeUserControl1.TxtUserPass.KeyPress, AddressOf Text2_KeyPress
        AddHandler Me.ChangeUserControl1.TxtUserName.Validated, AddressOf TxtUser_Validated
        AddHandler Me.ChangeUserControl1.TxtUserName.Validating, AddressOf TxtUser_Validating
        AddHandler Me.ChangeUserControl1.BtnLogin.Click, AddressOf BtnLogin_Click
        AddHandler Me.ChangeUserControl1.LblChangePass.Click, AddressOf LblChangePass_Click

        Me.ChangeUserPasswordControl1.TxtUserName.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
        Me.ChangeUserPasswordControl1.TxtUserPass.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
        Me.ChangeUserPasswordControl1.TxtNewPass.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
        Me.ChangeUserPasswordControl1.TxtConfPass.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)

        AddHandler Me.ChangeUserPasswordControl1.BtnCancel.Click, AddressOf BtnChangeCancel_Click

        ' Writes a Log-Out entry with every transaction field blank and the amount "0". Any
        ' exception is swallowed, so a logging failure does not stop the screen from opening.
        Try
            Dim LogObj As New UserLogBookClass
            LogObj.WorkType = "Log-Out"
            LogObj.Ext = ""
            LogObj.TranType = ""
            LogObj.TranNo = ""
            LogObj.TranDt = ""
            LogObj.TranAmt = "0"
            LogObj.TranStatus = ""
            LogObj.TranParty = ""
            LogObj.Misc1 = ""
            LogObj.Misc2 = ""
            LogObj.Misc3 = ""
            LogObj.Misc4 = ""

            LogIn_LogOut(LogObj)

        Catch ex As Exception
        End Try

        ' Builds the text as weekday name, comma, two spaces, month name, a space, then the day
        ' number.
        lblDay.Text = WeekdayName(Weekday(Today.Date, FirstDayOfWeek.Sunday), , FirstDayOfWeek.System) & ",  " & (MonthName(Today.Month)) & " " & Today.Day
        lblDay.Left = 10
        ' Pins the date label to the bottom-left edge and places the clock label directly above
        ' it.
        lblDay.Top = Me.Height - lblDay.Height
        lblTimer.Left = 7
        lblTimer.Top = lblDay.Top - lblTimer.Height

    End Sub
#Region " EnterKeybord  "

    ''' <summary>
    ''' In the name box, Enter moves to the password box and marks the login source, and character
    ''' code 3 (Ctrl+C) opens the change-password panel. Comparing with Keys.Enter works because
    ''' that enum value equals the carriage-return code 13.
    ''' </summary>
    Private Sub Text1_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Enter Then
            LoginFrom = "changeuser"
            Me.ChangeUserControl1.TxtUserPass.TextBox1.Focus()
        ElseIf KeyAscii = 3 Then

            LblChangePass_Click(Me.ChangeUserControl1.LblChangePass, New System.EventArgs)

        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' In the password box, Escape closes the session, clears both boxes and returns to the name
    ''' box. Enter clicks Login, and Ctrl+C opens the change-password panel.
    ''' </summary>
    Private Sub Text2_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Escape Then
            UserPowerModule.CloseUser(currentuserID)
            Me.ChangeUserControl1.TxtUserPass.TextBox1.Text = ""
            Me.ChangeUserControl1.TxtUserName.TextBox1.Text = ""
            Me.ChangeUserControl1.TxtUserName.TextBox1.Focus()
        ElseIf KeyAscii = System.Windows.Forms.Keys.Enter Then
            Me.ChangeUserControl1.BtnLogin.PerformClick()
        ElseIf KeyAscii = 3 Then
            LblChangePass_Click(Me.ChangeUserControl1.LblChangePass, New System.EventArgs)
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
#End Region

#Region " Validate Login Selection "
    ''' <summary>
    ''' Runs only after the password is accepted. If company access fails, it closes the session,
    ''' clears the boxes and shows StopForm. Otherwise it routes by UserType for any user except ID
    ''' 1: "R" opens a pending challan/bill form, "K" opens a kitchen display, "B" opens barcode
    ''' printing, and every other type returns to the caller.
    ''' </summary>
    Private Sub Exit_FromMe()

        If LoadUserWiseCompany() Then
            If meCallFromForm.Name = "mainform" Then mainform.loginload()


            userpowerload()

            If UserPowerModule.UserPower.UserType = "R" And Not currentuserID = 1 Then

                unloadframe()
                mainform.Enabled = False

                ' The index is advanced before it is used, so each new pending form takes a fresh
                ' slot in newPendingChallanBillForm.
                pcbIndex += 1
                newPendingChallanBillForm(pcbIndex) = New PendingChallanBillForm
                newPendingChallanBillForm(pcbIndex).meLoadAs = mainform.Name

                newPendingChallanBillForm(pcbIndex).meFocusTo = mainform
                newPendingChallanBillForm(pcbIndex).Show()
                newPendingChallanBillForm(pcbIndex).Enabled = True
                ' Only the challan grid accepts input. SelectionChanged is raised by hand after
                ' focusing, so the grid acts on its current selection without waiting for a user
                ' change.
                newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Enabled = True
                newPendingChallanBillForm(pcbIndex).DGV_BILL.Enabled = False

                newPendingChallanBillForm(pcbIndex).ReAlignMe()
                newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()
                newPendingChallanBillForm(pcbIndex).DGV_CHALLAN_SelectionChanged(newPendingChallanBillForm(pcbIndex).DGV_CHALLAN, New System.EventArgs)
                newPendingChallanBillForm(pcbIndex).BringToFront()

                ' The restricted routes set the MDI countdown to 10, while the default return sets
                ' it to 10000.
                MainMdi.timeCount = 10
                Me.Close()
            ElseIf UserPowerModule.UserPower.UserType = "K" And Not currentuserID = 1 Then

                unloadframe()
                mainform.Enabled = False


                Dim newKitchenDisplayFormType2 As New KitchenDisplayFormType2
                newKitchenDisplayFormType2.MdiParent = MainMdi
                newKitchenDisplayFormType2.Left = 0
                newKitchenDisplayFormType2.Top = 0
                newKitchenDisplayFormType2.Show()

                MainMdi.timeCount = 10
                Me.Close()
            ElseIf UserPowerModule.UserPower.UserType = "B" And Not currentuserID = 1 Then

                ' Unlike the "R" and "K" routes, this one leaves mainform enabled and does not
                ' touch MainMdi.timeCount.
                BarcodePrintForm.CallFrom = mainform
                BarcodePrintForm.FocusTo = mainform
                BarcodePrintForm.LoadListFrom = "onlybarcode"


                BarcodePrintForm.Show()
                Me.Close()

            Else

                ' Default route: re-enable the caller and give focus back either to the print
                ' preview control or to meFocusTo.
                meCallFromForm.Enabled = True
                meCallFromForm.Focus()
                meCallFromForm.Activate()
                If meCallFromForm.Name = PrintPriviewForm.Name Then
                    PrintPriviewForm.PrintPreviewControl1.Focus()
                Else
                    Try
                        meFocusTo.focus()
                    Catch ex As Exception

                    End Try

                End If

                MainMdi.timeCount = 10000

                Me.Close()
                ' Runs after Close. When the caller is mainform, its first button gets focus.
                If meCallFromForm.Name = "mainform" Then
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                End If
            End If
        Else
            CloseUser(currentuserID)
            Me.ChangeUserControl1.TxtUserName.TextBox1.Text = ""
            Me.ChangeUserControl1.TxtUserPass.TextBox1.Text = ""
            Me.ChangeUserControl1.TxtUserName.TextBox1.Focus()

            ' WaitShadow is closed and shown again so it is reopened fresh. ShadoAlign then
            ' receives StopForm, which carries the refusal text and the box that should get focus
            ' back.
            WaitShadow.Close()
            WaitShadow.Show()


            StopForm.lblInfo1.Text = info1
            StopForm.lblMsg1.Text = stopMsg1
            StopForm.lblMsg2.Text = stopMsg2
            StopForm.meLoadFrom = Me

            StopForm.meFocusTo = Me.ChangeUserControl1.TxtUserName.TextBox1

            WaitShadow.ShadoAlign(StopForm)


        End If
        ' Runs on both success and refusal. It reloads powers on the transaction form at tfindex
        ' whenever that form was the caller.
        If meCallFromForm.Name = "transactionform" Then
            newTranForm(tfindex).Load_UserPowers()
        End If
    End Sub
    Private Sub Align_ChangeUser()
    End Sub
    Private Sub Update_UserChange()
        Dim mycon As New System.Data.OleDb.OleDbConnection
        mycon.ConnectionString = connectionStringLogin
        mycon.Open()
        Dim cmd As New System.Data.OleDb.OleDbCommand
        cmd.Connection = mycon
        mycon.Close()


    End Sub
    ''' <summary>
    ''' Returns True when the user may work in compid and may switch compid to an allowed company. A
    ''' UserForSingleCompany value of "0" means no restriction, so the result is True straight away.
    ''' For mainform callers, a company change reloads the company data. Other callers only have
    ''' compid checked, never changed.
    ''' </summary>
    Function LoadUserWiseCompany() As Boolean
        Dim flagCheck As Boolean = False
        If meCallFromForm.Name = "mainform" Then
            If (UserPowerModule.UserPower.UserForSingleCompany <> "0") Then
                Dim CompFound As Boolean = False
                Dim CompFoundCount As Integer = 0
                ' When CompUserDT has rows, it is the authority. An exact userid+compid row
                ' returns True at once, with no reload. Otherwise the user's lowest compid is
                ' chosen. A user with no rows there is refused.
                If CompUserDT.Rows.Count > 0 Then
                    CompFoundCount = CompUserDT.Select("userid=" & currentuserID, "compid").Count
                    If CompFoundCount > 0 Then
                        Dim i As Integer = 1
                        Dim foundCompUserDR() As DataRow = CompUserDT.Select("userid=" & currentuserID & " and compid='" & compid & "'", "compid")
                        For j As Integer = 0 To foundCompUserDR.Length - 1
                            Dim row As DataRow = foundCompUserDR(j)
                            CompFound = True
                            i += 1
                            Return CompFound
                        Next
                        If Not CompFound Then
                            foundCompUserDR = CompUserDT.Select("userid=" & currentuserID, "compid")
                            For j As Integer = 0 To foundCompUserDR.Length - 1
                                Dim row As DataRow = foundCompUserDR(j)
                                compid = CStr(row("compid"))
                                CompFound = True
                                Exit For
                            Next
                        End If
                    End If
                Else
                    ' When CompUserDT is empty, any CompDT row of type 'ZZZZZ' whose id starts
                    ' with the allowed company code counts as found.
                    Dim foundCompUserDR() As DataRow = CompDT.Select("type='ZZZZZ' and substring(id,1,1)='" & UserPowerModule.UserPower.UserForSingleCompany & "' ")
                    For j As Integer = 0 To foundCompUserDR.Length - 1
                        Dim row As DataRow = foundCompUserDR(j)
                        CompFound = True
                    Next
                End If
                If CompFound Then

                    If CompFoundCount > 0 Then
                        If Not CompFound Then
                            Dim foundCompUserDR() As DataRow = CompUserDT.Select("userid=" & currentuserID, "compid")
                            For j As Integer = 0 To foundCompUserDR.Length - 1
                                Dim row As DataRow = foundCompUserDR(j)
                                compid = CStr(row("compid"))
                                Exit For
                            Next
                        End If
                    Else
                        ' A year code of "00" means any year. Otherwise company and year are
                        ' joined, so "2" and "05" give "205". A compid equal to that value returns
                        ' True at once. If not, compid is taken from the matching 'ZZZZZYYYY' row,
                        ' and stays unchanged when no such row exists.
                        If (UserPowerModule.UserPower.UserForSingleCompanyYear <> "00") Then

                            If compid = Trim(UserPowerModule.UserPower.UserForSingleCompany & UserPowerModule.UserPower.UserForSingleCompanyYear) Then
                                flagCheck = True
                                Return flagCheck
                            Else
                                Dim foundCompDR() As DataRow = CompDT.Select("type='ZZZZZYYYY' and id='" & UserPowerModule.UserPower.UserForSingleCompany & UserPowerModule.UserPower.UserForSingleCompanyYear & "' ")
                                For j As Integer = 0 To foundCompDR.Length - 1
                                    Dim row As DataRow = foundCompDR(j)
                                    compid = CStr(row("id"))
                                Next
                            End If
                        Else
                            ' Without a year restriction, only the first character of compid must
                            ' match. Otherwise the highest id starting with that code is chosen;
                            ' for example, "205" is chosen over "201".
                            If Mid(compid, 1, 1) = UserPowerModule.UserPower.UserForSingleCompany Then
                                flagCheck = True
                                Return flagCheck
                            Else
                                Dim foundCompDR() As DataRow = CompDT.Select("type='ZZZZZYYYY' and substring(id,1,1)='" & UserPowerModule.UserPower.UserForSingleCompany & "' ", "id desc")
                                For j As Integer = 0 To foundCompDR.Length - 1
                                    Dim row As DataRow = foundCompDR(j)
                                    compid = CStr(row("id"))
                                    Exit For
                                Next
                            End If
                        End If

                    End If
                    ' Reaching here means compid may have changed. The form is hidden, then the
                    ' company name and year count are reloaded. Registration runs when regdt is
                    ' "Un/Reg"; otherwise ProcessForm shows progress behind the shadow.
                    flagCheck = True


                    Me.Visible = False
                    mainform.Refresh()
                    MainMdi.Refresh()
                    getcompname()
                    Direct_login_CountYear()
                    If regdt = "Un/Reg" Then
                        Registration_Module.Registration()

                    Else
                        mainform.Refresh()
                        WaitShadow.Close()
                        WaitShadow.Show()
                        WaitShadow.ShadoAlign(ProcessForm)
                        ProcessForm.Refresh()
                        ProcessForm.Focus()
                        ProcessForm.Progress()
                    End If
                Else

                    ' Only the two message lines are set, so info1 keeps whatever heading it
                    ' already holds.
                    stopMsg1 = "Company not found"
                    stopMsg2 = "as per your POWER"

                End If
            Else
                flagCheck = True
            End If
        Else
            If (UserPowerModule.UserPower.UserForSingleCompany <> "0") Then

                ' UserForSingleCompany must match at the start of compid.
                ' Example: "2" fails for compid "124".
                If InStr(compid, UserPowerModule.UserPower.UserForSingleCompany) = 1 Then
                    ' With a year restriction, the whole compid must equal company plus year. For
                    ' example, "1" and "05" allow only "105".
                    If (UserPowerModule.UserPower.UserForSingleCompanyYear <> "00") Then

                        If compid = Trim(UserPowerModule.UserPower.UserForSingleCompany & UserPowerModule.UserPower.UserForSingleCompanyYear) Then
                            flagCheck = True

                        End If

                    Else
                        flagCheck = True
                    End If
                End If
            Else
                flagCheck = True
            End If
            ' The refusal names the current company by its short name and full name.
            If Not flagCheck Then
                info1 = "Sorry! At this Position"
                stopMsg1 = "You can't Login in Company"
                stopMsg2 = compshort & " " & compname
            End If
        End If


        Return flagCheck

    End Function
#End Region
    ''' <summary>
    ''' Refreshes the clock label with the current time of day on every tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        lblTimer.Text = CStr(TimeOfDay())

    End Sub
    ''' <summary>
    ''' Entering the name box ends any open session; IDs of zero or below are skipped. It also hides
    ''' the user picture until a name is validated again.
    ''' </summary>
    Private Sub TxtUser_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not currentuserID <= 0 Then UserPowerModule.CloseUser(currentuserID)
        ChangeUserControl1.PbUser.Visible = False

    End Sub

    ''' <summary>
    ''' A blank name skips the lookup, so Validated then acts on whatever value confirmuserpass
    ''' already holds.
    ''' </summary>
    Private Sub TxtUser_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If Not Trim(ChangeUserControl1.TxtUserName.TextBox1.Text) = "" Then
            ' Under Mono the focus moves only after validation, so TxtUser_Validated's Focus raises
            ' Validating again: the name is checked and its lock held already.
            If confirmuserpass = 1 AndAlso currentuserID > 0 AndAlso usertext2 = Trim(ChangeUserControl1.TxtUserName.TextBox1.Text) Then Exit Sub
            usertext2 = Trim(ChangeUserControl1.TxtUserName.TextBox1.Text)
            PowerModule.pass2(usertext2)
        End If

    End Sub

    ''' <summary>
    ''' A confirmed name shows the picture and moves to the password box. Otherwise the session is
    ''' closed and the name box is cleared and refocused.
    ''' </summary>
    Private Sub TxtUser_Validated(ByVal sender As Object, ByVal e As System.EventArgs)


        If confirmuserpass = 1 Then
            ChangeUserControl1.PbUser.Visible = True
            Me.ChangeUserControl1.TxtUserPass.TextBox1.Focus()
        Else
            If Not currentuserID <= 0 Then
                UserPowerModule.CloseUser(currentuserID)
            End If
            Me.ChangeUserControl1.PbUser.Visible = False
            Me.ChangeUserControl1.TxtUserName.TextBox1.Text = ""
            Me.ChangeUserControl1.TxtUserName.TextBox1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' A blank password only refocuses the box. When the caller is LoginForm, pass3_oLD checks the
    ''' password alone and a wrong password leaves the text in place. Other callers pass
    ''' currentuserID to pass3, and a wrong password clears the box.
    ''' </summary>
    Private Sub BtnLogin_Click(sender As Object, e As EventArgs)
        If Trim(ChangeUserControl1.TxtUserPass.TextBox1.Text) = "" Then
            Me.ChangeUserControl1.TxtUserPass.TextBox1.Focus()
            Exit Sub
        End If

        If meCallFromForm.Name = LoginForm.Name Then


            usertext3 = Trim(ChangeUserControl1.TxtUserPass.TextBox1.Text)

            PowerModule.pass3_oLD(usertext3)
            If confirmuserpass = 1 Then
                UserPowerModule.power()
                Exit_FromMe()
                Exit Sub
            End If
        Else


            usertext3 = Trim(ChangeUserControl1.TxtUserPass.TextBox1.Text)

            PowerModule.pass3(usertext3, CInt(currentuserID), False)


            If confirmuserpass = 1 Then
                GetUserSetting(currentuserID)
                ' Both branches reach Exit_FromMe. ChangeIDPass "N" only skips
                ' UserPowerModule.power() beforehand.
                If Not UserPowerModule.UserPower.ChangeIDPass = "N" Then
                    UserPowerModule.power()
                    Exit_FromMe()
                    Exit Sub
                Else
                    Exit_FromMe()
                    Exit Sub
                End If
            Else
                ChangeUserControl1.TxtUserPass.TextBox1.Text = ""
                ChangeUserControl1.TxtUserPass.Focus()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Clears all four fields through their Texts property before swapping panels, so no earlier
    ''' entry is left in the change-password panel.
    ''' </summary>
    Private Sub LblChangePass_Click(sender As Object, e As EventArgs)
        ChangeUserPasswordControl1.TxtUserName.Texts = ""
        ChangeUserPasswordControl1.TxtUserPass.Texts = ""
        ChangeUserPasswordControl1.TxtNewPass.Texts = ""
        ChangeUserPasswordControl1.TxtConfPass.Texts = ""
        ChangeUserControl1.Visible = False
        ChangeUserPasswordControl1.Visible = True
        ChangeUserPasswordControl1.TxtUserName.Focus()
    End Sub

    ''' <summary>
    ''' Swaps back to the login panel without clearing its boxes.
    ''' </summary>
    Private Sub BtnChangeCancel_Click(sender As Object, e As EventArgs)
        ChangeUserControl1.Visible = True
        ChangeUserPasswordControl1.Visible = False
        ChangeUserControl1.TxtUserName.Focus()
    End Sub

#End Region 'End Change_form
End Class
