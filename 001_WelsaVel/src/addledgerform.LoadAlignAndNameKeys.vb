' Sets up and drives the ledger-creation form. On Load, a color palette is picked from the number
' of open MDI child windows, and align then applies those colors, sizes and centers the form,
' blanks every text box on three tab pages and refills default ledger values. Keyboard handlers
' shared by most text boxes provide backward navigation, save shortcuts gated on MyOrdno, and a
' city-to-PIN lookup. The ledger-name box can also open the account-group picker, a CRM copy
' prompt or a GSTIN search, and its Validated handler rejects empty or duplicate names unless
' NameKey shows that a search form took focus. The palette must be loaded before align runs,
' because align copies the module colors into the form's color fields.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient

Partial Friend Class addledgerform
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public WithEvents TxtBankIFSC As System.Windows.Forms.TextBox
    Public WithEvents TxtOtherTcsPer As System.Windows.Forms.TextBox
    Public WithEvents TxtOtherLedgerName As System.Windows.Forms.TextBox
#End Region

#Region "Align from Default Setting"
    ''' <summary>
    ''' Reads palette colors from ColorMenuModule, lays out the form and its tab control, clears the
    ''' text boxes on three tab pages, assigns default ledger values, and shows or hides optional
    ''' fields according to Setting flags. An exception anywhere outside the tabControlS loop is
    ''' shown in a message box and stops the rest of the setup.
    ''' </summary>
    Public Sub align()
        Try
            colorMybaseBack = ColorMenuModule.ColorFormBack
            colorMybaseLabelFore = ColorMenuModule.ColorLableFore
            colorMybaseTextFore = ColorMenuModule.ColorTextFore
            colorMybaseSelectedBack = ColorMenuModule.ColorSelectedBack
            colorMybaseSelectedFore = ColorMenuModule.ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorMenuModule.ColorSelectedForeDGV

            Dim objControl As Control
            Me.Width = 730
            ' InStr matches SCHOOL anywhere in comptype, so any type containing that word gets the
            ' taller 527-pixel form instead of 510.
            If InStr(comptype, "SCHOOL") > 0 Then
                Me.Height = 527
            Else
                Me.Height = 510
            End If
            ' The "/" gives a Double, which Option Strict Off converts with banker's rounding:
            ' with mainwidth 1365, (1365-730)/2 = 317.5 becomes 318.
            Me.Left = (mainwidth - Me.Width) / 2
            Me.Top = (mainheight2 - Me.Height) / 2
            Me.BackColor = colorMybaseBack
            tabLedDetail.BackColor = colorMybaseBack
            tabControlS.BackColor = colorMybaseBack
            tabSmsEmail.BackColor = colorMybaseBack

            TabContol1.Left = -4
            ' The tab control sits one pixel above the bottom of the title label, is 10 pixels
            ' wider than the form and starts at -4, which pushes its left edge out of view. With a
            ' 30-pixel title, Top is 29 and, in a 510-high form, Height is 510-29+3 = 484.
            TabContol1.Top = lblTitle.Height - 1
            TabContol1.Width = Me.Width + 10
            TabContol1.Height = (Me.Height - TabContol1.Top) + 3
            panelMain.BackColor = colorMybaseBack
            tabLedDetail.BackColor = colorMybaseBack
            ' This is assigned after the palette color above, so the form always ends up with this
            ' fixed light green, while the tab pages and panelMain keep the palette background.
            Me.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(210, 240, 210))
            ' Controls("tabLedDetail") looks the page up by name. A missing page yields Nothing,
            ' and the resulting exception goes to the outer handler, which skips all later setup.
            For Each objControl In TabContol1.Controls("tabLedDetail").Controls
                If TypeOf objControl Is TextBox Then objControl.Text = ""
                ' Text boxes get a background 10 darker per channel than the palette back color;
                ' for example, 210,240,210 becomes 200,230,200.
                If TypeOf objControl Is TextBox Then objControl.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
                If TypeOf objControl Is TextBox Then objControl.ForeColor = colorMybaseTextFore
                If TypeOf objControl Is TextBox Then objControl.Font = New Font("Courier New", 14, Drawing.FontStyle.Bold)
                If TypeOf objControl Is Label Then objControl.BackColor = colorMybaseBack
                If TypeOf objControl Is Label Then objControl.ForeColor = colorMybaseLabelFore
            Next

            ' Unlike the other two loops, a failure on this tab is swallowed here, so the
            ' remaining setup still runs.
            Try
                For Each objControl In TabContol1.Controls("tabControlS").Controls
                    If TypeOf objControl Is TextBox Then objControl.Text = ""
                    If TypeOf objControl Is TextBox Then objControl.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
                    If TypeOf objControl Is TextBox Then objControl.ForeColor = colorMybaseTextFore
                    If TypeOf objControl Is TextBox Then objControl.Font = New Font("Courier New", 14, Drawing.FontStyle.Bold)
                    If TypeOf objControl Is Label Then objControl.BackColor = colorMybaseBack
                    If TypeOf objControl Is Label Then objControl.ForeColor = colorMybaseLabelFore
                Next
            Catch ex As Exception
            End Try
            For Each objControl In TabContol1.Controls("tabSmsEmail").Controls
                If TypeOf objControl Is TextBox Then objControl.Text = ""
                If TypeOf objControl Is TextBox Then objControl.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
                If TypeOf objControl Is TextBox Then objControl.ForeColor = colorMybaseTextFore
                If TypeOf objControl Is TextBox Then objControl.Font = New Font("Courier New", 14, Drawing.FontStyle.Bold)
                If TypeOf objControl Is Label Then objControl.BackColor = colorMybaseBack
                If TypeOf objControl Is Label Then objControl.ForeColor = colorMybaseLabelFore
            Next
            ' City entries autocomplete and append suggestions from the autoCompleteCity list as
            ' the user types.
            txtCity.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            txtCity.AutoCompleteSource = AutoCompleteSource.CustomSource
            txtCity.AutoCompleteCustomSource = autoCompleteCity
            imgLedger.Image = My.Resources.nophotoicon
            lblTitle.Text = "CREATE LEDGER"
            lblTitle.Left = -2
            lblTitle.Width = Me.Width + 20

            txtLName.Font = New Font(Setting.FontLedger, 14)
            ' These defaults are set after the clearing loops, so they are what the user sees on
            ' the freshly blanked boxes.
            txtOpening.Text = "0.00"
            txtOpType.Text = "Dr"
            ' Maps Setting.BalancingMethod: "A" gives On Account, "F" gives FIFO, and any other
            ' value, including empty, gives Bill By Bill.
            txtMethod.Text = IIf(Setting.BalancingMethod = "A", "On Account", IIf(Setting.BalancingMethod = "F", "FIFO", "Bill By Bill"))
            txtAdd1.Font = New Font(Setting.FontLedger, 14)
            txtAdd2.Font = New Font(Setting.FontLedger, 14)
            txtCity.Font = New Font(Setting.FontLedger, 14)
            txtState.Font = New Font(Setting.FontLedger, 14)
            txtCountry.Font = New Font(Setting.FontLedger, 14)
            txtConName.Font = New Font(Setting.FontLedger, 14)
            txtDesig.Font = New Font(Setting.FontLedger, 14)
            txtGSTHead.Text = "GSTIN"
            txtVatHead.Text = "TIN"
            txtLstHed.Text = "PAN"
            txtRegHed.Text = "REG."
            txtGroup.Text = "GENERAL"

            txtBankN.Text = String.Empty
            txtBankB.Text = String.Empty
            txtLedgerType.Text = "Retailer"
            txtRate.Text = "Default"
            txtHikeRate.Text = "0"
            txtCreditDays.Text = "0"
            txtIntrest.Text = "24.00"
            txtLimitAmt.Text = "0.00"
            txtLimitBills.Text = "0"
            txtLimitDays.Text = "0"
            txtCondition.Text = "Only Indicate"
            txtStatus.Text = "Default"
            txtMonDay.Text = "Yes"
            txtTueDay.Text = "Yes"
            txtWedDay.Text = "Yes"
            txtThuDay.Text = "Yes"
            txtFriDay.Text = "Yes"
            txtSatDay.Text = "Yes"
            txtSunDay.Text = "Yes"
            txtFormat.Text = "Defaults"
            TxtOthersTCS.Text = "NO"
            txtHideLedger.Text = "NO"
            txtSendSMS.Text = "YES"

            ' lblGodwon and txtGodwon appear only when StoreAsk is "S". Likewise, the
            ' group-of-accounts field below needs GroupOfAccounts to be "Y".
            If Setting.StoreAsk = "S" Then
                lblGodwon.Visible = True
                txtGodwon.Visible = True
            Else
                lblGodwon.Visible = False
                txtGodwon.Visible = False
            End If

            TabContol1.SelectedIndex = 0

            If Setting.GroupOfAccounts = "Y" Then
                lblGroupOfAccount.Visible = True
                txtGroupOfAccount.Visible = True
            Else
                lblGroupOfAccount.Visible = False
                txtGroupOfAccount.Visible = False
            End If
            txtNote.Font = New Font(Setting.FontLedger, 14)

            ' The save, delete and message overlays are centered on the form and start hidden; for
            ' example, a 300-wide panel gets Left (730-300)/2 = 215.
            panelSave.Left = (Me.Width - panelSave.Width) / 2
            panelSave.Top = (Me.Height - panelSave.Height) / 2
            panelSave.Visible = False
            panelDelete.Left = (Me.Width - panelDelete.Width) / 2
            panelDelete.Top = (Me.Height - panelDelete.Height) / 2
            panelDelete.Visible = False
            panelMessage.Left = (Me.Width - panelMessage.Width) / 2
            panelMessage.Top = (Me.Height - panelMessage.Height) / 2
            panelMessage.Visible = False
            panelShadow.Visible = False

            ledgermodule.StatesCode()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Picks one of seven window palettes by how many MDI children are open, from 0 to 6. With
    ''' seven or more, none is loaded and the colors loaded earlier stay in use. After align and
    ''' unloadframe, the opening balance and Dr type are reset again, and the group field is hidden
    ''' unless the trimmed comptype equals SCHOOL exactly, unlike the substring test in align.
    ''' </summary>
    Private Sub addledgerform_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim numForms As Integer = (From openForm As Form In Application.OpenForms.Cast(Of Form)() Where openForm.IsMdiChild).Count
        If numForms = 0 Then
            ColorMenuModule.Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window1)
        ElseIf numForms = 1 Then
            ColorMenuModule.Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window2)
        ElseIf numForms = 2 Then
            ColorMenuModule.Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window3)
        ElseIf numForms = 3 Then
            ColorMenuModule.Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window4)
        ElseIf numForms = 4 Then
            ColorMenuModule.Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window5)
        ElseIf numForms = 5 Then
            ColorMenuModule.Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window6)
        ElseIf numForms = 6 Then
            ColorMenuModule.Load_Color_From_ColorMenu(ColorMenuModule.ColorMenu.Window7)
        End If
        align()
        Call unloadframe()
        Me.Refresh()
        Me.txtOpType.Text = "Dr"
        If Trim(comptype) <> "SCHOOL" Then
            Label10.Visible = False
            txtGroup.Visible = False
        End If

        txtOpening.Text = "0.00"
        comind = 0
        txtLName.TabIndex = 1
        Me.Activate()
        ' The ledger code box is shown only when AskLedgerCode is "S"; the name box's Enter
        ' handler uses the same flag to decide where focus goes next.
        If Setting.AskLedgerCode = "S" Then
            txtLcode.Visible = True
        Else
            txtLcode.Visible = False
        End If
        ' The group box is made read-only, so the group can only arrive through the picker opened
        ' from the name box.
        txtAcGroup.ReadOnly = True
    End Sub

    ''' <summary>
    ''' Moves focus to the first field of the newly selected page. Page 0 is recognized by its index
    ''' and the others by comparing page names; a page that matches none leaves focus where it was.
    ''' </summary>
    Private Sub SSTab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TabContol1.SelectedIndexChanged
        Dim Index As Short = TabContol1.SelectedIndex
        If Index = 0 Then
            txtLName.Focus()
        ElseIf TabContol1.TabPages.Item(Index).Name = tabControlS.Name Then
            txtTransport.Focus()
        ElseIf TabContol1.TabPages.Item(Index).Name = tabSmsEmail.Name Then
            txtSendSMS.Focus()
        ElseIf TabContol1.TabPages.Item(Index).Name = TabBank.Name Then
            txtBankN.Focus()
        End If

    End Sub
    Private Sub txtAll_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtLcode.KeyDown, txtAdd1.KeyDown, txtLName.KeyDown, txtAdd2.KeyDown, txtCity.KeyDown, txtPhOff1.KeyDown, txtPhOff2.KeyDown, txtPhMo.KeyDown, TxtPhWhatsApp.KeyDown, txtOpening.KeyDown, txtOpType.KeyDown, txtAcGroup.KeyDown, txtEmail.KeyDown, txtConName.KeyDown, txtDesig.KeyDown, txtVatHead.KeyDown, txtVatNo.KeyDown, txtLstHed.KeyDown, txtLstNo.KeyDown, txtRegHed.KeyDown, txtRegNo.KeyDown, txtWeb.KeyDown, txtMethod.KeyDown, txtCountry.KeyDown, txtState.KeyDown, txtGroup.KeyDown, txtPinCode.KeyDown, txtGstin.KeyDown, txtGSTHead.KeyDown, txtGstType.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        If KeyCode = System.Windows.Forms.Keys.Up Then
            ' The Up arrow sends Shift+Tab, which moves focus to the previous control in tab
            ' order.
            SendKeys.Send("+{Tab}")
        ElseIf KeyCode = System.Windows.Forms.Keys.Next Then
            Dim l As Integer = (MyOrdno & String.Empty).Trim.Length
            If l > 0 Then
                SaveChanges()
            Else
                MsgBox("Please select a A/C. Group ")
                TabContol1.SelectedIndex = 0
                txtAcGroup.Focus()
            End If
        ElseIf KeyCode = System.Windows.Forms.Keys.Enter And eventSender.Name = "txtCity" Then
            ' Single quotes are doubled for the DataTable filter, so O'Hara becomes
            ' city='O''Hara'. The first matching row with a non-empty paradd2 supplies the PIN;
            ' with no match, the PIN box keeps its text.
            Dim drS() As DataRow = dtLedger.Select("city='" & txtCity.Text.Replace("'", "''") & "'")
            For Each drw As DataRow In drS
                If CStr(drw("paradd2") & String.Empty).ToString.Length > 0 Then
                    txtPinCode.Text = CStr(drw("paradd2") & String.Empty)
                    Exit For
                End If
            Next
            txtPinCode.Focus()
        End If
    End Sub
    Private Sub txtAll_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLcode.KeyPress, txtAdd1.KeyPress, txtLName.KeyPress, txtAdd2.KeyPress, txtCity.KeyPress, txtPhOff1.KeyPress, txtPhOff2.KeyPress, txtPhMo.KeyPress, TxtPhWhatsApp.KeyPress, txtOpening.KeyPress, txtOpType.KeyPress, txtAcGroup.KeyPress, txtEmail.KeyPress, txtConName.KeyPress, txtDesig.KeyPress, txtVatHead.KeyPress, txtVatNo.KeyPress, txtLstHed.KeyPress, txtLstNo.KeyPress, txtRegHed.KeyPress, txtRegNo.KeyPress, txtWeb.KeyPress, txtMethod.KeyPress, txtCountry.KeyPress, txtState.KeyPress, txtGroup.KeyPress, txtPinCode.KeyPress, txtGstin.KeyPress, txtGSTHead.KeyPress, txtGstType.KeyPress
        ' This handler also runs for txtLName alongside txtLname_KeyPress. Escape (27) leaves
        ' through ExitFromMe, and 19 applies the same MyOrdno guard as Page Down before calling
        ' SaveChanges.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            ExitFromMe()
        ElseIf KeyAscii = 19 Then
            Dim l As Integer = (MyOrdno & String.Empty).Trim.Length
            If l > 0 Then
                SaveChanges()
            Else
                MsgBox("Please select a A/C. Group ")
                TabContol1.SelectedIndex = 0
                txtAcGroup.Focus()
            End If
        End If
    End Sub
    Private Sub txtLname_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLName.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter (13) or 24 either moves to the ledger code box when codes are asked, or requires a
        ' non-blank name before moving toward the group.
        If KeyAscii = 13 Or KeyAscii = 24 Then
            If Setting.AskLedgerCode = "S" Then
                txtLcode.Focus()
            ElseIf Trim(txtLName.Text) <> "" Then
                ' With a name entered and no group yet, this form is disabled and the group picker
                ' is shown over ShadowForm2 in "ledger" mode. Closing ShadowForm2 before showing
                ' it restarts it if it was already open.
                If Trim(txtAcGroup.Text) = "" Then
                    Me.Enabled = False
                    ShadowForm2.Close()
                    ShadowForm2.Show()
                    AcGroupListSimpleForm.meLoadAs = "ledger"
                    ShadowForm2.ShadoAlign(AcGroupListSimpleForm)

                    ' The picker's search text is preset only in these cases: from
                    ' AllLedgerFormNew with meReal "C6" or "D3", or from a transaction form where
                    ' mdistype at TFindex is "S" or "P". In any other case, no search text is set
                    ' before the grid gets focus.
                    If lastkeycode = 113 AndAlso meLoadAs = AllLedgerFormNew.Name Then
                        If meReal IsNot Nothing AndAlso (meReal = "D3" Or meReal = "C6") Then
                            If meReal = "C6" Then
                                AcGroupListSimpleForm.lblSearch.Text = "SUNDRY DEBTORS"
                                AcGroupListSimpleForm.DirectSearch()
                            ElseIf meReal = "D3" Then
                                AcGroupListSimpleForm.lblSearch.Text = "SUNDRY CREDITORS"
                                AcGroupListSimpleForm.DirectSearch()
                            End If
                        End If
                    ElseIf (lastkeycode = 113 Or lastkeycode = 114) AndAlso newLedgerForm(ledIndex).meLoadAs = "transaction" Then
                        If mdistype(TFindex) = "S" Then
                            AcGroupListSimpleForm.lblSearch.Text = "SUNDRY DEBTORS"
                            AcGroupListSimpleForm.DirectSearch()
                        ElseIf mdistype(TFindex) = "P" Then
                            AcGroupListSimpleForm.lblSearch.Text = "SUNDRY CREDITORS (SUPP"
                            AcGroupListSimpleForm.DirectSearch()
                        End If
                    End If

                    AcGroupListSimpleForm.DGV.Focus()
                Else
                    ' When a group is already present, focus simply moves on to the group box.
                    txtAcGroup.Focus()
                End If
            Else
                MsgBox("Ledger name blank not allowed")
                txtLName.Focus()
            End If
        ElseIf KeyAscii = 3 Then

            ' InputBox returns an empty string on Cancel, so cancelling copies nothing.
            reply = InputBox("COPY DETAIL FROM C.R.M." & vbCrLf & "PLEASE TYPE CRM CODE", "COPY", "", -1, -1)
            If reply.Length > 0 Then
                FillDetail_FromCRM(reply)
            End If
        ElseIf KeyAscii = 7 Then
            ' Setting NameKey to 7 makes txtLName_Validated skip its empty and duplicate checks
            ' while the GSTIN search form takes focus. That form is told to return focus to
            ' txtLName and starts with the current GSTIN as its search text.
            NameKey = KeyAscii
            LedgerSearchGSTINForm.MeloadFrom = Me
            LedgerSearchGSTINForm.Mefocusto = txtLName
            LedgerSearchGSTINForm.MeLoadAs = "searchgstin"
            LedgerSearchGSTINForm.Show()
            LedgerSearchGSTINForm.HintTextBox1.Text = txtGstin.Text
            LedgerSearchGSTINForm.HintTextBox1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Runs when focus leaves the name box, unless NameKey is 27 or 7. An empty name sends focus
    ''' back to the first tab. CheckOldRecord is consulted for a duplicate only when lastkeycode is
    ''' 113 or meLoadAs is "add"; in any other mode, any non-empty name passes.
    ''' </summary>
    Private Sub txtLName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLName.Validated
        If NameKey <> 27 AndAlso NameKey <> 7 Then
            If txtLName.Text = "" Then
                MsgBox("Ledger Name empty not Allow")
                TabContol1.SelectedIndex = 0
                txtLName.Focus()
            ElseIf (lastkeycode = 113 Or meLoadAs = "add") AndAlso CheckOldRecord("ledgername", "lname", txtLName.Text, 1) Then
                MsgBox("Ledger allready exist! Duplicate not Allow")
                TabContol1.SelectedIndex = 0
                txtLName.Focus()
            End If
        End If
    End Sub

End Class
