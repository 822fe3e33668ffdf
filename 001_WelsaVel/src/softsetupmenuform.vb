' A setup menu form that sends the user to one setup category: each category button hides the
' menu, stores a category keyword in softsetupType and shows stpControlRoomForm. On load it reads
' the slipno and setups tables into the shared tables dtSlipno and dtSetups, then sizes and
' centres itself. The form holds two panels. Escape on the category panel frmMain swaps in the
' small confirmation panel frmSave. From frmSave, Save runs setup_update and returns to mainform,
' Quit returns without it, and No or Escape brings the menu back. ShadowForm is moved and resized
' after each of these layout changes.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.OleDb
Friend Class softsetupmenuform
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set just before stpControlRoomForm.Show, so it holds the keyword of the last category
    ''' opened: GENERAL, CALCULATIONS, ACCOUNTING, TRANSACTION, BATCH, EMAIL, JOBCARD, SMS, VAT,
    ''' GST, EXCISE, HOSPITAL, GLOBAL or ALL.
    ''' </summary>
    Public softsetupType As String
    ''' <summary>
    ''' The late-bound sender.backcolor works only because Option Strict is Off. btnHospitalSetup,
    ''' btnGlobal and btnSerch are also wired to btnTransactionSTP_Enter, which sets the same
    ''' colours, so running both handlers gives the same result.
    ''' </summary>
    Private Sub btnSaveSTP_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHospitalSetup.Enter, btnGlobal.Enter, btnQuit.Enter, btnSave.Enter, btnSerch.Enter, btnNo.Enter
        sender.backcolor = System.Drawing.Color.DarkGreen
        sender.forecolor = System.Drawing.Color.White
    End Sub

    Private Sub btnSaveSTP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHospitalSetup.Leave, btnGlobal.Leave, btnQuit.Leave, btnSave.Leave, btnSerch.Leave, btnNo.Leave
        sender.backcolor = System.Drawing.Color.Azure
        sender.forecolor = System.Drawing.Color.Navy
    End Sub

    ''' <summary>
    ''' Handles only the three buttons on the frmSave panel. Escape (27) undoes the shrink done in
    ''' btnSETUPS_KeyPress, and every other key falls through with no effect.
    ''' </summary>
    Private Sub btnSaveSTP_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles btnQuit.KeyPress, btnSave.KeyPress, btnNo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then
            frmSave.Visible = False
            frmMain.Visible = True
            frmMain.Left = 0
            frmMain.Top = 0
            ' The menu is restored at 509 high, while AlignMe sizes it 543 on load, so the form is
            ' shorter after a round trip through frmSave.
            Me.Height = 509
            Me.Width = frmMain.Width
            ' Centres the form on the screen size held in mainwidth and mainheight2. For example,
            ' mainwidth 1024 and a Width of 800 give Left = (1024 - 800) / 2 = 112.
            Me.Left = (mainwidth - Width) / 2
            Me.Top = (mainheight2 - Height) / 2

            ' ShadowForm is kept 15 units down and right of this form at the same size, so it must
            ' be updated after every resize or move.
            ShadowForm.Left = Me.Left + 15
            ShadowForm.Top = Me.Top + 15
            ShadowForm.Width = Me.Width
            ShadowForm.Height = Me.Height
            btnSerch.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' setup_update runs before anything is closed, so it still has both this form and
    ''' stptransactionform available. Button0 is focused again after Me.Close because closing this
    ''' form moves focus away.
    ''' </summary>
    Private Sub btnSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSave.Click
        Call setup_update()
        stptransactionform.Close()
        Call loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
        Me.Close()
        mainform.Buttons.Button0.Focus()
    End Sub

    ''' <summary>
    ''' Does the same as Escape in btnSaveSTP_KeyPress, except that focus goes to btnAccountSTP
    ''' instead of btnSerch.
    ''' </summary>
    Private Sub btnNo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNo.Click
        frmSave.Visible = False
        frmMain.Visible = True
        Me.Height = 509
        Me.Width = frmMain.Width
        Me.Left = (mainwidth - Width) / 2
        Me.Top = (mainheight2 - Height) / 2
        frmMain.Left = 0
        frmMain.Top = 0
        ShadowForm.Left = Me.Left + 15
        ShadowForm.Top = Me.Top + 15
        ShadowForm.Width = Me.Width
        ShadowForm.Height = Me.Height
        btnAccountSTP.Focus()
    End Sub

    ''' <summary>
    ''' Leaves like btnSave_Click but skips setup_update and does not close stptransactionform.
    ''' </summary>
    Private Sub btnQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnQuit.Click
        Call loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
        Me.Close()
        mainform.Buttons.Button0.Focus()
    End Sub

    ''' <summary>
    ''' unloadframe runs first, then AlignMe places the menu before the data is read.
    ''' </summary>
    Private Sub softsetupmenuform_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim cnn As New OleDbConnection()
        Dim cmd As New OleDbCommand
        Dim da As OleDbDataAdapter
        Call unloadframe()
        AlignMe()
        cnn.ConnectionString = connectionString
        ' There is no Catch, so a failed Open or Fill still disposes the connection in Finally,
        ' and the exception then leaves Load. In that case dtSetups may be left unset, or hold the
        ' table from the previous load.
        Try
        cnn.Open()
        cmd.Connection = cnn
        cmd.CommandText = "select * from slipno"
        da = New OleDbDataAdapter(cmd)
        ' A new DataTable is made on each load, replacing the shared one rather than adding rows
        ' to it.
        dtSlipno = New DataTable()
        da.Fill(dtSlipno)
        ' A new command and adapter are built for the second query, using the same open
        ' connection.
        cmd = New OleDbCommand()
        cmd.Connection = cnn
        cmd.CommandText = "select * from setups"
        da = New OleDbDataAdapter(cmd)
        dtSetups = New DataTable()
        da.Fill(dtSetups)
        Finally
            cnn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Shows the menu panel at full size with frmMain at the form's origin. Unlike the other layout
    ''' code, it does not move ShadowForm.
    ''' </summary>
    Public Sub AlignMe()
        frmSave.Visible = False
        Me.Height = 543
        Me.Width = frmMain.Width
        Me.Left = (mainwidth - Width) / 2
        Me.Top = (mainheight2 - Height) / 2
        frmMain.Left = 0
        frmMain.Top = 0
    End Sub
    ''' <summary>
    ''' Highlights whichever menu button has focus; the Leave handler below restores the normal
    ''' colours.
    ''' </summary>
    Private Sub btnTransactionSTP_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHospitalSetup.Enter, btnGlobal.Enter, btnSerch.Enter, btnAccountSTP.Enter, btnJobCardSTP.Enter, btnCalculationSTP.Enter, btnRefSTP.Enter, btnEmailSTP.Enter, btnSmsSTP.Enter, btnTransactionSTP.Enter, btnGeneralSTP.Enter, btnExcise.Enter, btnVatSTP.Enter, btnGSTsetups.Enter
        sender.backcolor = System.Drawing.Color.DarkGreen
        sender.forecolor = System.Drawing.Color.White
    End Sub

    Private Sub btnTransactionSTP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHospitalSetup.Leave, btnGlobal.Leave, btnSerch.Leave, btnAccountSTP.Leave, btnJobCardSTP.Leave, btnCalculationSTP.Leave, btnRefSTP.Leave, btnEmailSTP.Leave, btnSmsSTP.Leave, btnTransactionSTP.Leave, btnGeneralSTP.Leave, btnExcise.Leave, btnVatSTP.Leave, btnGSTsetups.Leave
        sender.backcolor = System.Drawing.Color.Azure
        sender.forecolor = System.Drawing.Color.Navy
    End Sub

    ''' <summary>
    ''' Escape shrinks the form to the 240 by 90 frmSave panel and centres it. For example, with
    ''' mainwidth 1024, Left = (1024 - 240) / 2 = 392. Letters A to N, in either case, open a
    ''' category directly.
    ''' </summary>
    Private Sub btnSETUPS_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles btnHospitalSetup.KeyPress, btnSerch.KeyPress, btnSerch.KeyPress, btnGlobal.KeyPress, btnAccountSTP.KeyPress, btnJobCardSTP.KeyPress, btnCalculationSTP.KeyPress, btnRefSTP.KeyPress, btnEmailSTP.KeyPress, btnSmsSTP.KeyPress, btnTransactionSTP.KeyPress, btnGeneralSTP.KeyPress, btnExcise.KeyPress, btnVatSTP.KeyPress, btnGSTsetups.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then
            frmMain.Visible = False
            frmSave.Visible = True
            frmSave.Left = 0
            frmSave.Top = 0
            Me.Height = 90
            Me.Width = 240
            Me.Left = (mainwidth - Width) / 2
            Me.Top = (mainheight2 - Height) / 2
            ShadowForm.Left = Me.Left + 15
            ShadowForm.Top = Me.Top + 15
            ShadowForm.Width = Me.Width
            ShadowForm.Height = Me.Height
            btnQuit.Focus()
        ElseIf KeyAscii = Asc("A") Or KeyAscii = Asc("a") Then
            ' The sender passed here is btnSave, but btnSerch_Click never reads sender, so the ALL
            ' category opens as if btnSerch had been clicked.
            btnSerch_Click(btnSave, New System.EventArgs())
        ElseIf KeyAscii = Asc("B") Or KeyAscii = Asc("b") Then
            btnGeneralSetup_Click(btnGeneralSTP, New System.EventArgs())
        ElseIf KeyAscii = Asc("C") Or KeyAscii = Asc("c") Then
            btnAccountSTP_Click(btnAccountSTP, New System.EventArgs())
        ElseIf KeyAscii = Asc("D") Or KeyAscii = Asc("d") Then
            btnCalculationSTP_Click(btnCalculationSTP, New System.EventArgs())
        ElseIf KeyAscii = Asc("E") Or KeyAscii = Asc("e") Then
            btnTransactionSTP_Click(btnTransactionSTP, New System.EventArgs())
        ElseIf KeyAscii = Asc("F") Or KeyAscii = Asc("f") Then
            btnRefSTP_Click(btnRefSTP, New System.EventArgs())
        ElseIf KeyAscii = Asc("G") Or KeyAscii = Asc("g") Then
            btnJobCardSTP_Click(btnJobCardSTP, New System.EventArgs())
        ElseIf KeyAscii = Asc("H") Or KeyAscii = Asc("h") Then
            btnExcise_Click(btnExcise, New System.EventArgs())
        ElseIf KeyAscii = Asc("I") Or KeyAscii = Asc("i") Then
            btnVatSTP_Click(btnVatSTP, New System.EventArgs())
        ElseIf KeyAscii = Asc("J") Or KeyAscii = Asc("j") Then
            btnGSTsetups_Click(btnGSTsetups, New System.EventArgs())
        ElseIf KeyAscii = Asc("K") Or KeyAscii = Asc("k") Then
            btnSmsSTP_Click(btnSmsSTP, New System.EventArgs())
        ElseIf KeyAscii = Asc("L") Or KeyAscii = Asc("l") Then
            btnEmailSTP_Click(btnEmailSTP, New System.EventArgs())
        ElseIf KeyAscii = Asc("M") Or KeyAscii = Asc("m") Then
            btnHospitalSetup_Click(btnHospitalSetup, New System.EventArgs())
        ElseIf KeyAscii = Asc("N") Or KeyAscii = Asc("n") Then
            btnGlobalSetup_Click(btnGlobal, New System.EventArgs())

        End If
    End Sub
    ''' <summary>
    ''' All category handlers below follow this same order. softsetupType is set before Show, so the
    ''' keyword is already in place when stpControlRoomForm opens. Focus then goes to its txtSearch
    ''' box.
    ''' </summary>
    Private Sub btnGeneralSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGeneralSTP.Click
        Me.Visible = False
        softsetupType = "GENERAL"
        stpControlRoomForm.Show()
        stpControlRoomForm.txtSearch.Focus()
    End Sub
    Private Sub btnCalculationSTP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalculationSTP.Click
        Me.Visible = False
        softsetupType = "CALCULATIONS"
        stpControlRoomForm.Show()
        stpControlRoomForm.txtSearch.Focus()
    End Sub
    Private Sub btnAccountSTP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAccountSTP.Click
        Me.Visible = False
        softsetupType = "ACCOUNTING"
        stpControlRoomForm.Show()
        stpControlRoomForm.txtSearch.Focus()
    End Sub
    Private Sub btnTransactionSTP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnTransactionSTP.Click
        Me.Visible = False
        softsetupType = "TRANSACTION"
        stpControlRoomForm.Show()
        stpControlRoomForm.txtSearch.Focus()
    End Sub
    Private Sub btnRefSTP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefSTP.Click
        Me.Visible = False
        ' The button named btnRefSTP stores the keyword BATCH, not a name based on Ref.
        softsetupType = "BATCH"
        stpControlRoomForm.Show()
        stpControlRoomForm.txtSearch.Focus()
    End Sub
    Private Sub btnEmailSTP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEmailSTP.Click
        Me.Visible = False
        softsetupType = "EMAIL"
        stpControlRoomForm.Show()
        stpControlRoomForm.txtSearch.Focus()
    End Sub
    Private Sub btnJobCardSTP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJobCardSTP.Click
        Me.Visible = False
        softsetupType = "JOBCARD"
        stpControlRoomForm.Show()
        stpControlRoomForm.txtSearch.Focus()
    End Sub
    Private Sub btnSmsSTP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSmsSTP.Click
        Me.Visible = False
        softsetupType = "SMS"
        stpControlRoomForm.Show()
        stpControlRoomForm.txtSearch.Focus()
    End Sub
    Private Sub btnVatSTP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVatSTP.Click
        Me.Visible = False
        softsetupType = "VAT"
        stpControlRoomForm.Show()
        stpControlRoomForm.txtSearch.Focus()
    End Sub
    Private Sub btnGSTsetups_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGSTsetups.Click
        Me.Visible = False
        softsetupType = "GST"
        stpControlRoomForm.Show()
        stpControlRoomForm.txtSearch.Focus()
    End Sub
    Private Sub btnExcise_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExcise.Click
        Me.Visible = False
        softsetupType = "EXCISE"
        stpControlRoomForm.Show()
        stpControlRoomForm.txtSearch.Focus()
    End Sub
    Private Sub btnHospitalSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHospitalSetup.Click
        Me.Visible = False
        softsetupType = "HOSPITAL"
        stpControlRoomForm.Show()
        stpControlRoomForm.txtSearch.Focus()
    End Sub
    ''' <summary>
    ''' Reached by the btnGlobal button or the letter N, and stores GLOBAL.
    ''' </summary>
    Private Sub btnGlobalSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGlobal.Click
        Me.Visible = False
        softsetupType = "GLOBAL"
        stpControlRoomForm.Show()
        stpControlRoomForm.txtSearch.Focus()
    End Sub
    ''' <summary>
    ''' Reached by the btnSerch button or the letter A. ALL is the only keyword not tied to a single
    ''' category button.
    ''' </summary>
    Private Sub btnSerch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSerch.Click
        Me.Visible = False
        softsetupType = "ALL"
        stpControlRoomForm.Show()
        stpControlRoomForm.txtSearch.Focus()
    End Sub
End Class
