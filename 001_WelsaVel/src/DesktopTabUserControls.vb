' Acts as a tab strip that swaps the view filling mainform.panelMain between six dashboard user
' controls, plus two actions for sharing the app over WhatsApp and taking database backups. Each
' tab handler stores a one-letter code through UpdateUserSetting, calls GetUserSetting, replaces
' the panel's contents with a new docked control and moves PbLine under the chosen icon.
' AutoSelectTab maps the stored code in uset_Desktop back to the matching handler. All of these
' rely on module-level state such as usid, UserPower, mainform, WaitShadow and pleasewaitform.
Imports WavesWhatsApp.WhatsAppModule
Imports System.Web
Public Class DesktopTabUserControls

    Private Sub DesktopTabUserControls_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
    ''' <summary>
    ''' Replays the saved tab. For example, uset_Desktop "R" calls PbDebtor_Click, which shows the
    ''' debtor and creditor graphs and puts PbLine in column 3. An unknown code, or any
    ''' UserPower.Desktop other than "Y", falls back to the desktop image view.
    ''' </summary>
    Public Sub AutoSelectTab()
        If UserPower.Desktop = "Y" Then
            If uset_Desktop = "D" Then
                PbDesktop_Click(PbDesktop, New EventArgs())
                Return
            ElseIf uset_Desktop = "G" Then
                PbGraph_Click(PbGraph, New EventArgs())
                Return
            ElseIf uset_Desktop = "R" Then
                PbDebtor_Click(PbDebtor, New EventArgs())
                Return
            ElseIf uset_Desktop = "H" Then
                PbMoving_Click(PbMoving, New EventArgs())
                Return
            ElseIf uset_Desktop = "A" Then
                PbNumberSummary_Click(PbNumberSummary, New EventArgs())
                Return
            ElseIf uset_Desktop = "T" Then
                PbTilesNew_Click(PbTilesNew, New EventArgs())
                Return
            Else
                PbDesktop_Click(PbDesktop, New EventArgs())
                Return
            End If
        Else
            PbDesktop_Click(PbDesktop, New EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Asks the web service for a share text built from the company details, then hands it to
    ''' SendWhatsAppMessage. Any exception is shown in a message box, and Finally closes both wait
    ''' windows on success or failure.
    ''' </summary>
    Private Sub PbShare_Click(sender As Object, e As EventArgs) Handles PbShare.Click
        Me.Enabled = False
        Try
        WaitShadow.Show()
        ' The control stays disabled until the send finishes or fails, so a second click cannot
        ' start another send.
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Please Relaxe"
        pleasewaitform.lblMsg2.Text = "Sending"

        Dim js As New System.Web.Script.Serialization.JavaScriptSerializer()
        ' Serializes to
        ' {"eKyc":{"compname":...,"city":...,"loginid":...,"branch":...,"appname":"WhatsApp"}},
        ' the JSON string passed to GetAppShareMessage.
        Dim objAppShare = New With {.eKyc = New With {.compname = compname, .city = compcity, .loginid = CuInfo.licNo, .branch = compid, .appname = "WhatsApp"}}
        Dim jsonString As String = js.Serialize(objAppShare)

        Dim _GetAppLoginSer As New WelsaVel.appLoginSer.appLoginSer1()
        Dim _res As String = _GetAppLoginSer.GetAppShareMessage(jsonString)
        Dim subject As String = _res
        Dim body As String = ""
        ' The reply is URL-encoded before it becomes the message body, so spaces and symbols in
        ' the returned text survive being placed in a URL.
        body = System.Web.HttpUtility.UrlEncode(subject)
        SendWhatsAppMessage("", body, "", "", "", "")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
        End Try
    End Sub


    ''' <summary>
    ''' Unlike the other tabs, this one has no UserPower.Desktop check, so it is the one view
    ''' AutoSelectTab can always open.
    ''' </summary>
    Sub PbDesktop_Click(sender As Object, e As EventArgs) Handles PbDesktop.Click
        UpdateUserSetting(usid, "mf1", 4, 1, "D")
        GetUserSetting(usid)
        ' The previous view is removed first, so only one docked control fills the panel.
        mainform.panelMain.Controls.Clear()
        Dim _ctr As New DesktopImageUserControl()
        mainform.panelMain.Controls.Add(_ctr)
        _ctr.Dock = DockStyle.Fill
        _ctr.Show()
        ' PbLine marks the active tab. The column numbers 1 to 6 follow the order of the handlers
        ' in this class.
        TblLogos.SetColumn(PbLine, 1)
    End Sub
    Private Sub PbGraph_Click(sender As Object, e As System.EventArgs) Handles PbGraph.Click
        ' Without desktop permission the click does nothing: the saved setting, the panel and
        ' PbLine all stay as they were.
        If UserPower.Desktop = "Y" Then
            UpdateUserSetting(usid, "mf1", 4, 1, "G")
            GetUserSetting(usid)
            mainform.panelMain.Controls.Clear()
            Dim _ctr As New CashBankGraphUserControl()
            mainform.panelMain.Controls.Add(_ctr)
            _ctr.Dock = DockStyle.Fill
            _ctr.Show()
            TblLogos.SetColumn(PbLine, 2)

        End If

    End Sub

    Private Sub PbDebtor_Click(sender As Object, e As System.EventArgs) Handles PbDebtor.Click
        If UserPower.Desktop = "Y" Then
            UpdateUserSetting(usid, "mf1", 4, 1, "R")
            GetUserSetting(usid)
            mainform.panelMain.Controls.Clear()
            Dim _ctr As New DebtorCreditorsGraphsUserControl()
            mainform.panelMain.Controls.Add(_ctr)
            _ctr.Dock = DockStyle.Fill
            _ctr.Show()
            TblLogos.SetColumn(PbLine, 3)
        End If

    End Sub

    Sub PbMoving_Click(sender As Object, e As System.EventArgs) Handles PbMoving.Click
        If UserPower.Desktop = "Y" Then
            UpdateUserSetting(usid, "mf1", 4, 1, "H")
            GetUserSetting(usid)
            mainform.panelMain.Controls.Clear()
            Dim _ctr As New MisAnalysisUserControl()
            mainform.panelMain.Controls.Add(_ctr)
            _ctr.Dock = DockStyle.Fill
            _ctr.Show()
            TblLogos.SetColumn(PbLine, 4)

        End If

    End Sub

    Private Sub PbNumberSummary_Click(sender As Object, e As System.EventArgs) Handles PbNumberSummary.Click
        If UserPower.Desktop = "Y" Then
            UpdateUserSetting(usid, "mf1", 4, 1, "A")
            GetUserSetting(usid)
            mainform.panelMain.Controls.Clear()
            Dim _ctr As New NumberSummaryUserControl()
            mainform.panelMain.Controls.Add(_ctr)
            _ctr.Dock = DockStyle.Fill
            _ctr.Show()
            TblLogos.SetColumn(PbLine, 5)
        End If

    End Sub

    Sub PbTilesNew_Click(sender As Object, e As EventArgs) Handles PbTilesNew.Click
        If UserPower.Desktop = "Y" Then
            UpdateUserSetting(usid, "mf1", 4, 1, "T")
            GetUserSetting(usid)
            mainform.panelMain.Controls.Clear()
            Dim _ctr As New TilesUserControl()
            mainform.panelMain.Controls.Add(_ctr)
            _ctr.Dock = DockStyle.Fill
            _ctr.Show()
            TblLogos.SetColumn(PbLine, 6)
        End If

    End Sub

    ''' <summary>
    ''' Backs up the login database and then the company database into backpath. It does nothing
    ''' when backpath is blank or only whitespace.
    ''' </summary>
    Private Sub PbBackup_Click(sender As Object, e As System.EventArgs) Handles PbBackup.Click

        If backpath.Trim.Length > 0 Then
            If DataFrom = "server" Then
                ' Server data gets .bak files, local data .wvs. Both names carry the same
                ' timestamp pattern, e.g. "_hms_" plus compid 3 gives
                ' "<db>_hms_3_dd-MMM-yyyy_HH_mm_ss.bak".
                filenameforbackup = ServerDataBase & "_hms_" & compid & "_" & Format(Now, "dd-MMM-yyyy_HH_mm_ss") & ".bak"
                fileNameforBackupLogin = ServerDataBase & "_hmsLogin_" & Format(Now, "dd-MMM-yyyy_HH_mm_ss") & ".bak"
            Else
                filenameforbackup = "Hms_" & compid & "_" & Format(Now, "dd-MMM-yyyy_HH_mm_ss") & ".wvs"
                fileNameforBackupLogin = "HmsLogin_" & Format(Now, "dd-MMM-yyyy_HH_mm_ss") & ".wvs"
            End If

            pathforbackup = backpath

            Me.Enabled = False
            ' Both wait windows are closed before they are shown again, so the display starts
            ' fresh even if an earlier operation left them open.
            WaitShadow.Close()
            pleasewaitform.Close()

            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            ' The backup calls run on the UI thread, so the Refresh calls repaint the labels
            ' before each call blocks.
            WaitShadow.Refresh()
            pleasewaitform.lblMsg1.Text = "Taking Backup for"
            pleasewaitform.Refresh()

            Me.Refresh()
            ' The login backup runs first. Its file name carries no compid, while the company
            ' backup is tagged with compid.
            backup_hmslogin(backpath, fileNameforBackupLogin, "")
            ' While the company backup runs, the second label shows the financial year span as
            ' "fromYear-toYear".
            pleasewaitform.lblMsg2.Text = Year(financialyearfrom) & "-" & Year(financialyearto)
            pleasewaitform.Refresh()
            WaitShadow.Refresh()
            Me.Refresh()
            backup(backpath, filenameforbackup, compid)

            WaitShadow.Close()
            pleasewaitform.Close()
            Me.Enabled = True
        End If

    End Sub

End Class
