' Menu handlers on the main form for maintenance and setup work: re-running account or inventory
' updation, managing operators, taking backups, printer, SMS, WhatsApp and theme setups, data
' import, direct commands, sync and wrong-date entry lists. Every handler first checks the shared
' shortClick flag, which shrt_Click sets to 1. While it is 1, a click only stores a caption in
' Shortcut_ButtonForm.Text1 and the handler's name in butpat, and nothing else runs. Otherwise a
' handler disables this form, often calls unloadframe, and shows its target form through a shadow
' form's ShadoAlign. Updation and backup run to the end inline and re-enable this form themselves;
' handlers that only open another form return with this form still disabled.
Imports System.Data.OleDb
Imports System.Management

Partial Class mainform
    Inherits System.Windows.Forms.Form

#Region "Special Programms"

    ''' <summary>
    ''' Runs the updation synchronously, so the form is disabled first to block further clicks until
    ''' the work returns and loadframe and Me.Enabled restore it.
    ''' </summary>
    Private Sub menuUpdationAccounts_Click(sender As Object, e As EventArgs) Handles menuUpdationAccounts.Click
        ' Shortcut-recording mode: the caption and handler name are saved for Shortcut_ButtonForm,
        ' and the real action is skipped.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Updation Accounts"
            butpat = "menuUpdationAccounts_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ' IndexUpdateForm gets meLoadAs = "update" before it is handed to ShadoAlign; the shadow
        ' form is closed before Show, as in every handler here.
        ShadowForm1.Close() : ShadowForm1.Show() : IndexUpdateForm.meLoadAs = "update" : ShadowForm1.ShadoAlign(IndexUpdateForm)
        ' Only the accounts part is requested; DoStructure and DoInventory are False.
        WavesSelfDoctor.Updation_All_Accounting_Functions(New WavesSelfDoctor.UpdationClass With {.DoStructure = False, .DoAccounts = True, .DoInventory = False})
        IndexUpdateForm.Close() : ShadowForm1.Close()
        Refresh()
        ' Unlike the inventory handler, this one also brings up ProcessForm over WaitShadow and
        ' calls its Progress after the updation finishes.
        WaitShadow.Close() : WaitShadow.Show() : WaitShadow.ShadoAlign(ProcessForm) : ProcessForm.Refresh() : ProcessForm.Focus() : ProcessForm.Progress()
        loadframe()
        Me.Enabled = True
        Focus()
    End Sub


    Private Sub menuUpdationInventory_Click(sender As Object, e As EventArgs) Handles menuUpdationInventory.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Updation Inventory"
            butpat = "menuUpdationInventory_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ShadowForm1.Close() : ShadowForm1.Show() : IndexUpdateForm.meLoadAs = "update" : ShadowForm1.ShadoAlign(IndexUpdateForm)
        ' Same sequence as the accounts handler, but only inventory is rebuilt and no ProcessForm
        ' step follows.
        WavesSelfDoctor.Updation_All_Accounting_Functions(New WavesSelfDoctor.UpdationClass With {.DoStructure = False, .DoAccounts = False, .DoInventory = True})
        IndexUpdateForm.Close() : ShadowForm1.Close()
        loadframe()
        Me.Enabled = True
        Focus()
    End Sub

    Sub oper_name_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles oper_name.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Operators "
            butpat = "oper_name_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        ' Access is allowed for user id 1 or any user whose SuperUser flag is "Y"; Or evaluates
        ' both sides.
        If currentuserID = 1 Or UserPower.SuperUser = "Y" Then
            unloadframe()

            Me.Enabled = False
            ' This form stays disabled; userlistform is told it was opened from this form by name.
            userlistform.meLoadAs = "single" : userlistform.meLoadFrom = Me.Name : userlistform.Show()
        Else
            Me.Enabled = False
            ' Refused users get StopForm, with this form set as both caller and focus target.
            WaitShadow.Close() : WaitShadow.Show() : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm)
        End If
    End Sub

    Private Sub menuBackupYear_Click(sender As Object, e As EventArgs) Handles menuBackupYear.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Backup Year"
            butpat = "menuBackupYear_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        Dim objFBD As New System.Windows.Forms.FolderBrowserDialog
        ' The dialog starts in the last backup folder. Its result is not checked; SelectedPath
        ' keeps its preset value when nothing new is picked, so backpath is unchanged in that
        ' case.
        objFBD.SelectedPath = backpath
        objFBD.ShowDialog()
        backpath = objFBD.SelectedPath
        ' Server data is backed up as a .bak named after the server database. Local data
        ' becomes "Hms_<compid>_dd-MMM-yyyy_HH_mm_ss.wvs", so the company id and the time of
        ' the backup are part of the file name.
        If DataFrom = "server" Then
            ' Now is read here for the name, and "MMM" uses the current culture's month
            ' abbreviation, so the name text depends on regional settings.
            filenameforbackup = ServerDataBase & "_hms_" & compid & "_" & Format(Now, "dd-MMM-yyyy_HH_mm_ss") & ".bak"
        Else
            filenameforbackup = "Hms_" & compid & "_" & Format(Now, "dd-MMM-yyyy_HH_mm_ss") & ".wvs"
        End If

        WaitShadow.Close()
        pleasewaitform.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.lblMsg1.Text = "Taking Backup for"
        Refresh()
        ' Shows the calendar years of the two financial-year bounds, joined by a hyphen.
        pleasewaitform.lblMsg2.Text = Year(financialyearfrom) & "-" & Year(financialyearto)
        pleasewaitform.Refresh()
        WaitShadow.Refresh()

        Refresh()
        ' The same DataFrom test as above chooses between a SQL Server backup and the year-wise
        ' local backup.
        If DataFrom = "server" Then
            BackupSqlDatabase(filenameforbackup, backpath, compid)
        Else
            Backup_YearWise(backpath, filenameforbackup, compid, financialyearfrom, financialyearto)
        End If

        Dim ocn As New OleDbConnection
        ' Uses the login connection rather than the company data connection, because the COMPANY
        ' table updated here is reached through it.
        ocn.ConnectionString = connectionStringLogin : ocn.Open()
        Dim sql As String = String.Empty
        ' Stamps today's date as backdate on COMPANY rows whose type is 'YYYYY', recording when
        ' the last backup was taken.
        sql = "UPDATE COMPANY SET backdate=? where type='YYYYY'"
        Dim ocm As New OleDbCommand(sql, ocn)
        ocm.Parameters.AddWithValue("@A", Today.Date)
        ocm.ExecuteNonQuery() : ocn.Close()

        WaitShadow.Close()
        pleasewaitform.Close()
        ' Reached only after the backup call and the date update both return.
        MsgBox("Backup Complete")
        loadframe()

        Me.Enabled = True
        Focus()

    End Sub
    Public Sub shrt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles shrt.Click
        ' Turns on shortcut-recording mode; each menu handler checks this flag before doing its
        ' real work.
        shortClick = 1

        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(Shortcut_ButtonForm)
        Shortcut_ButtonForm.Activate()
        Exit Sub
    End Sub


    Private Sub menuPrintSetupsforPrinting_Click(sender As Object, e As EventArgs) Handles menuPrintSetupsforPrinting.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Printer Setups"
            butpat = "menuPrintSetupsforPrinting_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        ' meLoadAs is set to "printer" before Show, so the setup form is already in printer mode
        ' when it loads.
        WavesPrinterSetupForm.meLoadAs = "printer"
        WavesPrinterSetupForm.Show() : WavesPrinterSetupForm.DGV.Focus()
    End Sub

    Private Sub menuPrintSetupsforPDF_Click(sender As Object, e As EventArgs) Handles menuPrintSetupsforPDF.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Printer Setup PDF"
            butpat = "menuPrintSetupsforPDF_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        Dim PD As PrintDialog = New PrintDialog
        PD.AllowSomePages = False
        ' Concatenating String.Empty turns a Nothing setting into "", so the stored PDF printer is
        ' preselected only when a name exists.
        If Trim(Setting.PrintToPDF & String.Empty).Length > 0 Then
            PD.PrinterSettings.PrinterName = Setting.PrintToPDF
        End If

        If PD.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Dim OCN As New OleDbConnection
            Dim OCMD As OleDbCommand
            OCN.ConnectionString = connectionString : OCN.Open()
            OCMD = New OleDbCommand
            OCMD.Connection = OCN
            ' The choice is saved on OK only, to misc17 of the slipno row with srno 2, and the
            ' in-memory Setting is updated to match; Cancel leaves both as they were.
            OCMD.CommandText = "update slipno set misc17=? where srno=2"
            OCMD.Parameters.AddWithValue("@a", PD.PrinterSettings.PrinterName)
            OCMD.ExecuteNonQuery() : OCN.Close()
            Setting.PrintToPDF = PD.PrinterSettings.PrinterName
        End If
        ' The dialog is modal, so the form can be re-enabled here on OK and Cancel alike.
        Me.Enabled = True
    End Sub
    Sub menuControls_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuControls.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Software Controls"
            butpat = "menuControls_Click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        ' Only user id 1 may open software controls; there is no superuser exception as in the
        ' operators handler.
        If currentuserID = 1 Then
            Me.Enabled = False
            ShadowForm.Close() : ShadowForm.Show() : ShadowForm.ShadoAlign(softsetupmenuform)
        Else
            Me.Enabled = False : WaitShadow.Close() : WaitShadow.Show() : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If
    End Sub
    Sub menuFormats_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuFormats.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Self Formats"
            butpat = "menuFormats_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        If currentuserID = 1 Then
            ' A second check requires currentuserNAMEformatPASS to equal the user name plus
            ' "Pass"; for a user named "admin" it must be "adminPass", otherwise ONLYFORSOFTform
            ' is shown instead of the formats.
            If currentuserNAMEformatPASS = currentuserNAME & "Pass" Then
                unloadframe()
                ShadowForm.Close() : Me.Enabled = False : ShadowForm.Show() : ShadowForm.ShadoAlign(FormatTypeForm)
            Else
                Me.Enabled = False
                ShadowForm.Close() : ShadowForm.Show() : ShadowForm.ShadoAlign(ONLYFORSOFTform)
            End If
        Else
            Me.Enabled = False : WaitShadow.Close() : WaitShadow.Show() : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If
    End Sub
    Private Sub menuSMSsetups_Click(sender As Object, e As EventArgs) Handles menuSMSsetups.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "SMS Setups"
            butpat = "menuSMSsetups_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' The SMS and WhatsApp handlers call unloadframe before disabling the form, then put focus
        ' in the setup grid.
        unloadframe()
        Me.Enabled = False
        waves_sms_setups.Show()
        waves_sms_setups.DGV_SMS.Focus()
    End Sub
    Private Sub MenuWhatsAppTemplates_Click(sender As Object, e As EventArgs) Handles MenuWhatsAppTemplates.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "WhatsApp Templates"
            butpat = "MenuWhatsAppTemplates_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        unloadframe()
        Me.Enabled = False
        WhatsAppSetupsForm.Show()
        WhatsAppSetupsForm.DGV.Focus()
    End Sub
    Private Sub ThemesMenu_Click(sender As Object, e As EventArgs) Handles ThemesMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Themes"
            butpat = "ThemesMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' Themes skips unloadframe and only shows WavesThemeForm over the shadow form.
        Me.Enabled = False
        ShadowForm.Close() : ShadowForm.Show() : ShadowForm.ShadoAlign(WavesThemeForm) : WavesThemeForm.Activate()
    End Sub

    Sub menuDataTransfer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuDataTransfer.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Data Transfer"
            butpat = "menuDataTransfer_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' Data transfer is limited to user id 1, and focus starts on the import form's first
        ' combo.
        If currentuserID = 1 Then
            Me.Enabled = False
            ShadowForm.Close() : ShadowForm.Show() : ShadowForm.ShadoAlign(ImportDataForm) : ImportDataForm.ComboBox1.Focus()
        Else
            Me.Enabled = False : WaitShadow.Close() : WaitShadow.Show() : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If
    End Sub

    Private Sub DirectCommandToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DirectCommandToolStripMenuItem.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Direct Command"
            butpat = "DirectCommandToolStripMenuItem_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' Direct commands are limited to user id 1.
        If currentuserID = 1 Then
            Me.Enabled = False : DirectCommandForm.Show() : DirectCommandForm.txtCommand.Focus()
        Else
            Me.Enabled = False : WaitShadow.Close() : WaitShadow.Show() : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If
    End Sub

    Private Sub menuConnectSync_Click(sender As Object, e As EventArgs) Handles menuConnectSync.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Connect && Sync"
            butpat = "menuConnectSync_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' Yes syncs at once, No opens a period selection first, and Cancel does nothing.
        reply = MsgBox("Sync Direct or Select Period as per Your Choice.?", vbYesNoCancel, "Sync")
        If reply = vbYes Then
            Connect_Sync()
        ElseIf reply = vbNo Then
            Me.Enabled = False
            ' spIndex moves to the next slot of newSelectPeriodForm on every call, so each opening
            ' gets its own Selectperiodform set to "synconline" mode with this form as caller and
            ' focus target.
            spIndex += 1 : newSelectPeriodForm(spIndex) = New Selectperiodform : newSelectPeriodForm(spIndex).meLoadAs = "synconline" : newSelectPeriodForm(spIndex).myWork = "synconline" : newSelectPeriodForm(spIndex).meCallFrom = Me : newSelectPeriodForm(spIndex).meFocusTo = Me
            ' Both dates default to today in dd-MM-yyyy, and Check_Dates runs after they are
            ' filled and before the form is aligned and focused.
            IndexShadow += 1 : newShadowForm(IndexShadow) = New ShadowForm : newShadowForm(IndexShadow).Show() : newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(Today.Date, "dd-MM-yyyy") : newSelectPeriodForm(spIndex).txtDateTo.Text = Format(Today.Date, "dd-MM-yyyy") : newSelectPeriodForm(spIndex).Check_Dates() : newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex)) : newSelectPeriodForm(spIndex).txtDateFrom.Focus()
        End If
    End Sub

    Private Sub menuWrongDateAccounts_Click(sender As Object, e As EventArgs) Handles menuWrongDateAccounts.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Wrong Entry"
            butpat = "menuWrongDateAccounts_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        unloadframe()
        ' The book list covers the whole financial year.
        Entrybookform.myFromDate = financialyearfrom : Entrybookform.myToDate = financialyearto : Dim mybookname As String = String.Empty : Dim mydrcr As String = String.Empty
        ' Length is always above zero once the first term is assigned, so " or " goes between each
        ' pair of the eight terms but not after 'A', giving "(vouchers.book = 'R') or
        ' (vouchers.book = 'P') or … or (vouchers.book = 'A')"; mybookname becomes " Receipt,
        ' Payment, Journal, Contra, DebitNote, CreditNote, Sales, Purchase".
        mydrcr = "(vouchers.book = 'R')" : mybookname += " Receipt," : If mydrcr.Length > 0 Then mydrcr += " or "
        mydrcr += "(vouchers.book = 'P')" : mybookname += " Payment," : If mydrcr.Length > 0 Then mydrcr += " or "
        mydrcr += "(vouchers.book = 'J')" : mybookname += " Journal," : If mydrcr.Length > 0 Then mydrcr += " or "
        mydrcr += "(vouchers.book = 'C')" : mybookname += " Contra," : If mydrcr.Length > 0 Then mydrcr += " or "
        mydrcr += "(vouchers.book = 'D')" : mybookname += " DebitNote," : If mydrcr.Length > 0 Then mydrcr += " or "
        mydrcr += "(vouchers.book = 'E')" : mybookname += " CreditNote," : If mydrcr.Length > 0 Then mydrcr += " or "
        mydrcr += "(vouchers.book = 'S')" : mybookname += " Sales," : If mydrcr.Length > 0 Then mydrcr += " or "
        mydrcr += "(vouchers.book = 'A')" : mybookname += " Purchase"
        ' meAsWrongDate = True marks this as the wrong-date list for the selected books, and all
        ' settings are in place before Show.
        Entrybookform.meLoadAs = "selected" : Entrybookform.myDrCr = mydrcr : Entrybookform.meAsWrongDate = True : Entrybookform.myBookName = mybookname : Entrybookform.Enabled = True : Entrybookform.Show() : Entrybookform.Activate() : Entrybookform.DGV.Focus()
        ' The row count is read right after Show, so an empty grid at that point closes the book
        ' form and restores the main form.
        If Entrybookform.DGV.Rows.Count < 1 Then
            MsgBox("Not found")
            Entrybookform.Close() : Me.Enabled = True : loadframe() : Me.Activate() : Me.Focus()
        End If
    End Sub

    Private Sub menuWrongDateInventory_Click(sender As Object, e As EventArgs) Handles menuWrongDateInventory.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Wrong Entry"
            butpat = "menuWrongDateInventory_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        unloadframe()
        ' The form is disabled a second time; the first assignment above already did it.
        Me.Enabled = False
        ' mTFind moves to the next slot of modTranForm, so each opening gets its own
        ' modifyTransactionform, set to the all-challan book in wrong-date mode.
        mTFind += 1 : modifyTranHeading(mTFind) = "ALL CHALLAN BOOK" : modMDIStype(mTFind) = "ALL" : modTranForm(mTFind) = New modifyTransactionform : modTranForm(mTFind).meChallan = True : modTranForm(mTFind).meWrongDate = True : modTranForm(mTFind).Show()
        ' Dates span the financial year and the party filter reads "Selected"; the new form is
        ' disabled before Fill("") runs, and this form stays disabled.
        modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy") : modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy") : modTranForm(mTFind).txtFiltParty.Text = "Selected" : modTranForm(mTFind).Enabled = False : modTranForm(mTFind).Fill("")
    End Sub
#End Region

End Class
