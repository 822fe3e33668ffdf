' Handles main-window menu actions for the diagnosis screens and runs branch synchronisation. Each
' diagnosis handler checks the company type, then either registers itself on the shortcut-button
' form or disables the main window, unloads the frame and opens its target form in a set load
' mode. Connect_Sync exports data to the sync branch and asks whether to import. On OK it runs the
' ledger-mapping import; on Cancel it goes straight to Connect_Sync_AfterImportProcess. That
' method deletes unmatched vouchers, rebuilds structure, runs the progress form and hands control
' back to the main window.
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Web.Hosting
Imports Newtonsoft.Json


Partial Class mainform
    Inherits System.Windows.Forms.Form

    'DIAGNOSIS SECTION
    Private Sub menuDiagnosisSubSpecialityMaster_Click(sender As Object, e As EventArgs) Handles menuDiagnosisSubSpecialityMaster.Click
        ' Only HOSPITAL and LABORATORY company types get this screen; for any other type the click
        ' does nothing.
        If comptype = "HOSPITAL" Or comptype = "LABORATORY" Then


            ' When shortClick is 1, the click is captured for a shortcut button instead. The
            ' caption and this handler's name go to Shortcut_ButtonForm, and no form is opened.
            If shortClick = 1 Then
                Shortcut_ButtonForm.Text1.Text = "Sub Speciality Master"
                butpat = "menuDiagnosisSubSpecialityMaster_click"
                Shortcut_ButtonForm.Activate()
                Shortcut_ButtonForm.Text1.Visible = True
                Exit Sub
            End If
            ' The main window is disabled before the child form appears, so further menu clicks
            ' cannot reach it while that form is shown.
            Me.Enabled = False
            unloadframe()
            ' The load mode is set before Show, so it is already in place when the form appears.
            DiagnosisSubLabMasterForm.meLoadAs = "sublab"
            DiagnosisSubLabMasterForm.Show()
            DiagnosisSubLabMasterForm.DGV.Focus()
        End If
    End Sub

    Private Sub menuDiagnosisLabMaster_Click(sender As Object, e As EventArgs) Handles menuDiagnosisLabMaster.Click
        If comptype = "HOSPITAL" Or comptype = "LABORATORY" Then


            If shortClick = 1 Then
                Shortcut_ButtonForm.Text1.Text = "Lab Master"
                butpat = "menuDiagnosisLabMaster_click"
                Shortcut_ButtonForm.Activate()
                Shortcut_ButtonForm.Text1.Visible = True
                Exit Sub
            End If
            Me.Enabled = False
            unloadframe()
            ' Same pattern as the sub speciality handler, with the "lab" load mode on a different
            ' form.
            DiagnosisLabMasterForm.meLoadAs = "lab"
            DiagnosisLabMasterForm.Show()
            DiagnosisLabMasterForm.DGV.Focus()
        End If
    End Sub
    Private Sub menuDiagnosisLabRegistration_Click(sender As Object, e As EventArgs) Handles menuDiagnosisLabRegistration.Click
        If comptype = "HOSPITAL" Or comptype = "LABORATORY" Then


            If shortClick = 1 Then
                Shortcut_ButtonForm.Text1.Text = "Lab Entry"
                butpat = "menuDiagnosisLabRegistration_click"
                Shortcut_ButtonForm.Activate()
                Shortcut_ButtonForm.Text1.Visible = True
                Exit Sub
            End If
            Me.Enabled = False
            unloadframe()
            ' "new" opens the registration form for a fresh entry. meLoadFrom records this
            ' window's name as the caller.
            LabRegistrationForm.meLoadAs = "new"
            LabRegistrationForm.meLoadFrom = Me.Name
            LabRegistrationForm.Show()
            LabRegistrationForm.txtLab.Focus()
        End If
    End Sub
    Private Sub menuDiagnosisLabRegister_Click(sender As Object, e As EventArgs) Handles menuDiagnosisLabRegister.Click

    End Sub

    Private Sub menuDiagnosisLabTestValue_Click(sender As Object, e As EventArgs) Handles menuDiagnosisLabTestValue.Click

    End Sub
    ''' <summary>
    ''' In a previous year, a StopForm warning is shown over the shadow and frm stays as it is;
    ''' StopForm receives frm and the object to focus. Otherwise frm is simply re-enabled.
    ''' </summary>
    Private Sub LastYearMessage(frm As Form, obj As Object)
        ' For Stopping in Last Year

        If meAtLastYear = True Then
            ' Closing and then showing the shadow resets it before StopForm is aligned over it.
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = frm
            StopForm.lblInfo1.Text = "Be-Carefull"
            StopForm.lblMsg1.Text = "You are Work in Previous Year"
            StopForm.lblMsg2.Text = "Please Check it Carefully"
            StopForm.meFocusTo = obj
            WaitShadow.ShadoAlign(StopForm)
            StopForm.Show()
            StopForm.Focus()
            Exit Sub
        Else
            frm.Enabled = True
        End If
    End Sub
    Private Sub menuTemp_Click(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Returns True when the login database holds a company row of the marker type with the derived
    ''' id. The connection is closed in Finally even when Open or Fill throws, and the exception
    ''' still reaches the caller.
    ''' </summary>
    Public Function Check_Carry_Balance() As Boolean
        Dim accno As String
        Dim compcode As String
        Dim flag As Boolean = False
        Dim BCon As New OleDbConnection
        BCon.ConnectionString = connectionStringLogin
        Try
        BCon.Open()
        ' The id searched is produced from Module1.compid by Get_PreviousAlfaNumericValue, not
        ' compid itself.
        compcode = Get_PreviousAlfaNumericValue(Module1.compid)


        Dim fcmd As New OleDbCommand
        fcmd.Connection = BCon
        fcmd.CommandText = "select * from company where type='ZZZZZYYYY' and id=? "
        fcmd.Parameters.AddWithValue("@id", compcode)

        Dim fdataAdaptor As New OleDbDataAdapter(fcmd)
        Dim fdataTable1 As New DataTable
        fdataAdaptor.Fill(fdataTable1)
        ' Any matching row sets the flag; zero rows leaves it False.
        If fdataTable1.Rows.Count > 0 Then
            flag = True
        End If
        Finally
            BCon.Close()
        End Try
        Return flag
    End Function
    Private Sub menuSmsBalance_Click_1(sender As Object, e As EventArgs)
        EmailSharedFunction.SmsBalance()
    End Sub

    Private Sub menuWavesSMSsender_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub menuSmsToNumber_Click(sender As Object, e As EventArgs)

    End Sub


    Public Sub Connect_Sync()

        Me.Enabled = False
        unloadframe()
        WaitShadow.Close()
        WaitShadow.Show()
        pleasewaitform.lblMsg1.Text = "Exporting Data"
        pleasewaitform.lblMsg2.Text = "To " & compbranchsync
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Show()
        ' Repainting both windows now lets the wait message show before the export blocks the UI
        ' thread.
        Me.Refresh()
        pleasewaitform.Refresh()

        ' Only the exact value "server" picks the SQL Server export; every other value uses the
        ' other export.
        If DataFrom = "server" Then
            Connect_Sync_Export_SQLserver()
        Else
            Connect_Sync_Export()
        End If

        reply = MsgBox("Start Import from " & compbranchsync & ".???", MsgBoxStyle.OkCancel)
        ' MsgBox returns 1 for OK. Cancel skips the import and runs the after-import cleanup
        ' directly.
        If reply = 1 Then    ' Press Start Import Button
            pleasewaitform.lblMsg1.Text = "Importing Data"
            pleasewaitform.lblMsg2.Text = "from " & compbranchsync
            pleasewaitform.Refresh()
            Me.Refresh()
            ' On an import error the message is shown and the main window is restored.
            Try
                Connect_Sync_Import_Mapping_Ledger()
            Catch ex As Exception
                MsgBox(ex.Message)
                Me.Enabled = True
                loadframe()
                pleasewaitform.Close()
                WaitShadow.Close()
            End Try
        Else
            Connect_Sync_AfterImportProcess()  ' Ledger Mapping Done By Main Branch
        End If

    End Sub

    Public Sub Connect_Sync_AfterImportProcess()

        Dim BCon As New OleDbConnection
        Try
            BCon.ConnectionString = connectionString
            BCon.Open()
            Dim mycmd As New OleDbCommand
            mycmd.Connection = BCon
            ' Each of the four deletes removes vouchers of one book/type pair that have no
            ' matching voucher in mdis. An error in any delete is caught, and the method still
            ' goes on to the structure update.
            mycmd.CommandText = "DELETE FROM vouchers WHERE VOUCHER Not In(Select voucher from mdis) And book ='S' and type='YA' "
            mycmd.ExecuteNonQuery()
            mycmd = New OleDbCommand
            mycmd.Connection = BCon
            mycmd.CommandText = "DELETE FROM vouchers WHERE VOUCHER not in(select voucher from mdis) and book='A' and type='YE' "
            mycmd.ExecuteNonQuery()
            mycmd = New OleDbCommand
            mycmd.Connection = BCon
            mycmd.CommandText = "DELETE FROM vouchers WHERE VOUCHER not in(select voucher from mdis) and book='D' and type='YB' "
            mycmd.ExecuteNonQuery()
            mycmd = New OleDbCommand
            mycmd.Connection = BCon
            mycmd.CommandText = "DELETE FROM vouchers WHERE VOUCHER not in(select voucher from mdis) and book='E' and type='YF' "
            mycmd.ExecuteNonQuery()
            BCon.Close()
        Catch ex As Exception
        Finally
            BCon.Close()
        End Try

        ShadowForm1.Close()
        ShadowForm1.Show()
        IndexUpdateForm.meLoadAs = "update"
        ShadowForm1.ShadoAlign(IndexUpdateForm)
        ' Only the structure pass runs; the account and inventory passes are switched off.
        Updation_All_Accounting_Functions(New UpdationClass With {
                                          .DoStructure = True, .DoAccounts = False, .DoInventory = False})

        IndexUpdateForm.Close()
        ShadowForm1.Close()
        WaitShadow.Close()
        WaitShadow.Show()
        ' The shadow is reset and aligned to ProcessForm before Progress runs on it.
        WaitShadow.ShadoAlign(ProcessForm)
        ProcessForm.Refresh()
        ProcessForm.Focus()
        ProcessForm.Progress()

        ' The main window and frame are restored only after the progress step, and the wait forms
        ' are then closed.
        Me.Enabled = True
        loadframe()
        Me.Focus()
        pleasewaitform.Close()
        WaitShadow.Close()

    End Sub


End Class
