' Runs a keyboard-driven ledger entry form where Enter (13) or Ctrl+X (24) in each first-tab box
' moves focus along a fixed chain from ledger code to registration number. The chain ends by
' saving through SaveChanges or by going to txtGroup. The account group, city, state, country,
' area and route boxes can open a pick list instead: this form is disabled and the list is placed
' through a shadow form. The list is configured through its public fields and through global state
' from the imported modules (lastkeycode, meReal, newLedgerForm, mdistype, sltIndex, IndexShadow).
' Shared Enter and Leave handlers recolour every box. The second-tab boxes add Esc, Ctrl+S, Up and
' PageDown handling, and both save keys first require MyOrdno to be non-blank.
Imports System.Data.SqlClient
Imports WelsaVel.ledgermodule
Imports WelsaVel.masteredit
Imports WelsaVel.setupmodule
Imports WelsaVel.transactionmodule
Imports CaldaTro
Imports CyvaVio

Partial Friend Class addledgerform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter or Ctrl+X here checks the first tab before anything else. A blank ledger name stops
    ''' with a message, and a filled group sends focus to txtAcGroup. Only a blank group opens the
    ''' account-group list, optionally preset with a search chosen from how this form was reached.
    ''' </summary>
    Private Sub txtLcode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLcode.KeyPress
        ' KeyAscii is the ASCII code of the typed character: 13 is Enter, 24 is Ctrl+X, 27 is Esc,
        ' 32 is space.
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            If Trim(txtLName.Text) <> "" Then
                If Trim(txtAcGroup.Text) = "" Then
                    ' Disabling this form keeps keystrokes away from it while
                    ' AcGroupListSimpleForm is up. ShadowForm2 is closed and shown again before
                    ' ShadoAlign is given the list form.
                    Me.Enabled = False
                    ShadowForm2.Close()
                    ShadowForm2.Show()
                    AcGroupListSimpleForm.meLoadAs = "ledger"
                    ShadowForm2.ShadoAlign(AcGroupListSimpleForm)
                    ' F2 with meLoadAs equal to AllLedgerFormNew.Name takes only this branch. The
                    ' transaction branch below is skipped, so if meReal is Nothing or any other
                    ' code, no search is preset. F3 always falls through to the ElseIf.
                    If lastkeycode = Keys.F2 AndAlso meLoadAs = AllLedgerFormNew.Name Then
                        ' AndAlso skips both string comparisons when meReal is Nothing.
                        If meReal IsNot Nothing AndAlso (meReal = "D3" Or meReal = "C6") Then
                            If meReal = "C6" Then
                                AcGroupListSimpleForm.lblSearch.Text = "SUNDRY DEBTORS"
                                AcGroupListSimpleForm.DirectSearch()
                            ElseIf meReal = "D3" Then
                                AcGroupListSimpleForm.lblSearch.Text = "SUNDRY CREDITORS"
                                AcGroupListSimpleForm.DirectSearch()
                            End If
                        End If
                    ElseIf lastkeycode = Keys.F2 Or lastkeycode = Keys.F3 Then
                        ' Presets apply only when the ledger form at ledIndex was opened as
                        ' "transaction". mdistype(TFindex) "S" searches the debtors text and "P"
                        ' the creditors text; any other value leaves the list unsearched.
                        If newLedgerForm(ledIndex).meLoadAs = "transaction" Then
                            If mdistype(TFindex) = "S" Then
                                AcGroupListSimpleForm.lblSearch.Text = "SUNDRY DEBTORS"
                                AcGroupListSimpleForm.DirectSearch()
                            ElseIf mdistype(TFindex) = "P" Then
                                AcGroupListSimpleForm.lblSearch.Text = "SUNDRY CREDITORS (SUPP"
                                AcGroupListSimpleForm.DirectSearch()
                            End If
                        End If
                    End If
                    AcGroupListSimpleForm.DGV.Focus() ' second time focusing because after leave from textbox , if not focus it up form them list can not be selected.
                Else
                    ' A group already filled in sends the user to txtAcGroup, not on to
                    ' txtOpening.
                    txtAcGroup.Focus()
                End If
            Else
                MsgBox("Ledger name blank not allowed")
                txtLName.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on an empty group opens the list with the same F2/F3 transaction preset as txtLcode,
    ''' but without the AllLedgerFormNew case. Enter on a filled group moves on to txtOpening.
    ''' </summary>
    Private Sub txtAcGroup_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAcGroup.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' Only Enter is tested here, so Ctrl+X falls into the ElseIf below and opens the list like
        ' any other key.
        If KeyAscii = 13 Then
            If txtAcGroup.Text = "" Then
                Me.Enabled = False
                ShadowForm2.Close()
                ShadowForm2.Show()
                AcGroupListSimpleForm.meLoadAs = "ledger"
                ShadowForm2.ShadoAlign(AcGroupListSimpleForm)
                If lastkeycode = Keys.F2 Or lastkeycode = Keys.F3 Then
                    If newLedgerForm(ledIndex).meLoadAs = "transaction" Then
                        If mdistype(TFindex) = "S" Then
                            AcGroupListSimpleForm.lblSearch.Text = "SUNDRY DEBTORS"
                            AcGroupListSimpleForm.DirectSearch()
                        ElseIf mdistype(TFindex) = "P" Then
                            AcGroupListSimpleForm.lblSearch.Text = "SUNDRY CREDITORS (SUPP"
                            AcGroupListSimpleForm.DirectSearch()
                        End If
                    End If
                End If
                AcGroupListSimpleForm.DGV.Focus() ' second time focusing because after leave from textbox , if not focus it up form them list can not be selected.
            Else
                txtOpening.Focus()
            End If
        ElseIf KeyAscii <> 27 Then
            Me.Enabled = False
            ShadowForm2.Close()
            ShadowForm2.Show()
            AcGroupListSimpleForm.meLoadAs = "ledger"
            ShadowForm2.ShadoAlign(AcGroupListSimpleForm)
            AcGroupListSimpleForm.DGV.Focus() ' second time focusing because after leave from textbox , if not focus it up form them list can not be selected.
            ' KeyPress fires before the pressed character reaches the box, so the search uses the
            ' text as it stood before this key: typing "u" after "S" searches for "S".
            AcGroupListSimpleForm.lblSearch.Text = txtAcGroup.Text
            AcGroupListSimpleForm.DirectSearch()
        End If
    End Sub

    ''' <summary>
    ''' Only digits, '.' and Backspace reach the box. Everything else is swallowed through Handled,
    ''' including the Enter or Ctrl+X that moves focus on.
    ''' </summary>
    Private Sub txtOpening_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOpening.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtOpType.Focus()
            ' Val reads the longest leading number and Format pads it to two decimals: "12.5"
            ' becomes "12.50", "1.2.3" becomes "1.20" and "abc" becomes "0.00". The filter below
            ' lets several dots through, so this is where the value is made numeric.
            txtOpening.Text = Format(Val(txtOpening.Text), "0.00")
        End If
        ' 48 to 57 are the ASCII digits, 46 is '.', and 8 is Backspace.
        If (KeyAscii < 48 Or KeyAscii > 57) AndAlso KeyAscii <> 46 AndAlso KeyAscii <> 8 Then
            KeyAscii = 0 'CANCELS INVALID KEYS
        End If
        ' KeyAscii is only a local copy, so zeroing it cancels nothing by itself; setting Handled
        ' is what keeps the character out of the box.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter or Ctrl+X moves to txtMethod first. Then the key and the "Dr,Cr" choices go to
    ''' ChangeTextForAll, with txtOpType passed explicitly rather than the sender.
    ''' </summary>
    Private Sub txtOpType_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOpType.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtMethod.Focus()
        End If
        ChangeTextForAll(Me, KeyAscii, txtOpType, "Dr,Cr")
    End Sub

    ''' <summary>
    ''' Only Enter advances here; unlike its neighbours, Ctrl+X does not. Every key is still passed
    ''' to ChangeTextForAll with the three method choices.
    ''' </summary>
    Private Sub txtMethod_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMethod.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Then
            txtAdd1.Focus()
        End If
        ChangeTextForAll(Me, KeyAscii, txtMethod, "On Account,FIFO,Bill By Bill")
    End Sub
    ''' <summary>
    ''' From here the address, phone, mail and tax boxes each just move focus to the next box on
    ''' Enter or Ctrl+X, apart from the list openers noted below.
    ''' </summary>
    Private Sub txtAdd1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAdd1.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtAdd2.Focus()
        End If
    End Sub

    Private Sub txtAdd2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAdd2.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtCity.Focus()
        End If
    End Sub

    Private Sub txtCity_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCity.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' Enter is handled in txtAll_KeyDown, which also fills the pin code; Ctrl+X moves on here.
        If KeyAscii = 24 Then
            txtPinCode.Focus()
        End If
        ' Space in an empty city box opens a new SelectionListTemproryForm over grouped city
        ' values of ledgername, with the extra field names passed along. A non-empty box takes the
        ' space as ordinary text.
        If KeyAscii = 32 And txtCity.Text.Trim.Length = 0 Then
            Me.Enabled = False
            ' sltIndex and IndexShadow are bumped before use, so the list and its ShadowForm each
            ' go into the next slot of their shared arrays.
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            ' meLoadFrom and meFocusTo give the list a reference to this form and to the box it
            ' was opened from.
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "city"
            newSelectionListForm(sltIndex).myExtraFieldName = "paradd2,paradd,PARADD1"
            newSelectionListForm(sltIndex).myTableName = "ledgername"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = txtCity
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT CITY"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            ' Handled keeps the space out of txtCity, so the box stays empty while the list is
            ' shown.
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtPinCode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPinCode.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtState.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Follows the city pattern. Here char 0 also opens the list, and the list is given field sname
    ''' with an empty table name.
    ''' </summary>
    Private Sub txtState_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtState.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtCountry.Focus()
        ElseIf (KeyAscii = 32 Or KeyAscii = 0) And txtState.Text.Trim.Length = 0 Then
            Me.Enabled = False
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "sname"
            newSelectionListForm(sltIndex).myTableName = ""
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = txtState
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT STATE"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter is also caught at KeyDown, which fires before KeyPress, so txtCountry is focused from
    ''' this handler as well as from txtState_KeyPress.
    ''' </summary>
    Private Sub txtState_KeyDown(ByVal eventSender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtState.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            txtCountry.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Space in an empty country box lists grouped paradd1 values from ledgername; Enter or Ctrl+X
    ''' goes on to txtArea.
    ''' </summary>
    Private Sub txtCountry_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCountry.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtArea.Focus()
        ElseIf KeyAscii = 32 And txtCountry.Text.Trim.Length = 0 Then
            Me.Enabled = False
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "paradd1"
            newSelectionListForm(sltIndex).myTableName = "ledgername"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = txtCountry
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT COUNTRY"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Unlike city, space opens AreaListForm whatever the box holds, with its search seeded from
    ''' the current text. txtArea is also wired to txtAll_tabControl_KeyPress, so that handler sees
    ''' the same key for Esc and Ctrl+S.
    ''' </summary>
    Private Sub txtArea_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtArea.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtRout.Focus()
        End If
        If KeyAscii = 32 Then
            ' This form takes focus before it is disabled. AreaListForm is focused last, after
            ' DirectSerch has run.
            Me.Focus()
            Me.Enabled = False
            ShadowForm2.Close()
            ShadowForm2.Show()
            AreaListForm.meLoadAs = "led_add_edit"
            ShadowForm2.ShadoAlign(AreaListForm)
            AreaListForm.lblSearch.Text = txtArea.Text
            AreaListForm.DirectSerch()
            AreaListForm.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as txtArea but with RouteListForm, and also shared with
    ''' txtAll_tabControl_KeyPress. Enter or Ctrl+X continues to txtPhOff1.
    ''' </summary>
    Private Sub txtRout_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRout.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtPhOff1.Focus()
        End If
        If KeyAscii = 32 Then
            Me.Focus()
            Me.Enabled = False
            ShadowForm2.Close()
            ShadowForm2.Show()
            RouteListForm.meLoadAs = "led_add_edit"
            ShadowForm2.ShadoAlign(RouteListForm)
            RouteListForm.lblSearch.Text = txtRout.Text
            RouteListForm.DirectSerch()
            RouteListForm.Focus()
        End If
    End Sub

    Private Sub txtPhOff1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPhOff1.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtPhOff2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Handles txtPhOff2 and passes focus to txtPhMo.
    ''' </summary>
    Private Sub txtOff2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPhOff2.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtPhMo.Focus()
        End If
    End Sub

    Private Sub txtPhMo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPhMo.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            TxtPhWhatsApp.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Handles TxtPhWhatsApp and passes focus to txtEmail.
    ''' </summary>
    Private Sub txtPhRes_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtPhWhatsApp.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtEmail.Focus()
        End If
    End Sub
    Private Sub txtEmail_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtEmail.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtWeb.Focus()
        End If
    End Sub

    Private Sub txtWeb_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtWeb.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtConName.Focus()
        End If
    End Sub

    Private Sub txtConName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConName.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtDesig.Focus()
        End If
    End Sub

    Private Sub txtDesig_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDesig.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtGSTHead.Focus()
        End If
    End Sub


    Private Sub txtGSTHead_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGSTHead.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtGstin.Focus()
        End If
    End Sub

    Private Sub txtGstin_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGstin.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtGstType.Focus()
        End If
    End Sub

    ''' <summary>
    ''' ChangeTextForAll is called before the focus move, while txtGstType still has focus, which is
    ''' the reverse of the order in txtOpType.
    ''' </summary>
    Private Sub txtGstType_KeyPress(ByVal Sender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGstType.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ChangeTextForAll(Me, KeyAscii, Sender, "REGISTERED,Un-REGISTERED,COMPOSITION")
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtVatHead.Focus()
        End If
    End Sub


    Private Sub txtVatHead_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtVatHead.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtVatNo.Focus()
        End If
    End Sub

    Private Sub txtVatNo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtVatNo.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtLstHed.Focus()
        End If
    End Sub

    Private Sub txtLstHed_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLstHed.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtLstNo.Focus()
        End If
    End Sub

    Private Sub txtLstNo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLstNo.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtRegHed.Focus()
        End If
    End Sub

    Private Sub txtRegHed_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRegHed.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtRegNo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Ends the first-tab chain. If txtGroup is visible, the chain goes on to it; otherwise Enter
    ''' or Ctrl+X saves at once.
    ''' </summary>
    Private Sub txtRegNo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRegNo.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Or KeyAscii = 24 Then
            If txtGroup.Visible = True Then
                txtGroup.Focus()
            Else
                SaveChanges()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Last stop when txtGroup is shown. The key goes to ChangeTextForAll with the two group
    ''' choices, then Enter or Ctrl+X saves.
    ''' </summary>
    Private Sub txtGroup_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGroup.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ChangeTextForAll(Me, KeyAscii, txtGroup, "GENERAL,FACULTY")
        If KeyAscii = 13 Or KeyAscii = 24 Then
            SaveChanges()
        End If
    End Sub

    ''' <summary>
    ''' Shared focus-in handler for the first-tab boxes. Sender is Object, so the colour sets are
    ''' late-bound and need each wired control to expose BackColor and ForeColor. The status text is
    ''' cleared on every entry and refilled only for txtLName.
    ''' </summary>
    Private Sub txtAll_tabLedDetail_Enter(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtLcode.Enter, txtAdd1.Enter, txtLName.Enter, txtAdd2.Enter, txtCity.Enter,
        txtPhOff1.Enter, txtPhOff2.Enter, txtPhMo.Enter, TxtPhWhatsApp.Enter, txtOpType.Enter, txtAcGroup.Enter, txtEmail.Enter, txtConName.Enter,
        txtDesig.Enter, txtVatHead.Enter, txtVatNo.Enter, txtLstHed.Enter, txtLstNo.Enter, txtRegHed.Enter, txtRegNo.Enter, txtWeb.Enter,
        txtMethod.Enter, txtCountry.Enter, txtState.Enter, txtGroup.Enter, txtPinCode.Enter, txtGstin.Enter, txtGSTHead.Enter, txtGstType.Enter

        Sender.BackColor = colorMybaseSelectedBack
        Sender.ForeColor = colorMybaseSelectedFore
        MainMdi.ssCommand.Text = ""
        ' A new AutoCompUC is built each time txtState gets focus, placed just under txtState at
        ' its left edge and fed from dtStates. The previous one is hidden and disposed first.
        If Sender.Name = txtState.Name Then
            ListControl.Visible = False
            ListControl.Dispose()
            ListControl = New AutoCompUC
            ListControl.MyNew(TabContol1.SelectedTab, txtState, txtCountry, dtStates, 200, txtState.Top + txtState.Height, txtState.Left)
            ListControl.Visible = True
        ElseIf Sender.Name = txtLName.Name Then
            MainMdi.ssCommand.Text = "Ctrl+G  =  Search Taxpayer by GSTIN"
        Else
            ' Every box other than txtState and txtLName hides ListControl; entering txtLName
            ' leaves it as it was.
            ListControl.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' txtOpening has its own focus handlers because it is not in the shared Enter and Leave lists.
    ''' </summary>
    Private Sub txtOpening_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOpening.Enter
        txtOpening.BackColor = colorMybaseSelectedBack
        txtOpening.ForeColor = colorMybaseSelectedFore
        ' SendKeys queues Home and then Shift+End, selecting the whole value so the first digit
        ' typed replaces it.
        SendKeys.Send("{Home}+{End}")
    End Sub


    Private Sub txtAll_tabLedDetail_Leave(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtLcode.Leave, txtAdd1.Leave, txtLName.Leave, txtAdd2.Leave, txtCity.Leave,
        txtPhOff1.Leave, txtPhOff2.Leave, txtPhMo.Leave, TxtPhWhatsApp.Leave, txtOpType.Leave, txtAcGroup.Leave, txtEmail.Leave, txtConName.Leave,
        txtDesig.Leave, txtVatHead.Leave, txtVatNo.Leave, txtLstHed.Leave, txtLstNo.Leave, txtRegHed.Leave, txtRegNo.Leave, txtWeb.Leave,
        txtMethod.Leave, txtCountry.Leave, txtState.Leave, txtGroup.Leave, txtPinCode.Leave, txtGstin.Leave, txtGSTHead.Leave, txtGstType.Leave
        ' This gives the unfocused look: the base back colour darkened by 10 on each channel. For
        ' example, base (200, 220, 240) gives (190, 210, 230). RGB packs the channels into an OLE
        ' colour, which FromOle turns back into a Color.
        Sender.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        Sender.ForeColor = colorMybaseTextFore
    End Sub

    ''' <summary>
    ''' Uses the same darkened colour as the shared Leave handler, so txtOpening looks like its
    ''' neighbours when not focused.
    ''' </summary>
    Private Sub txtOpening_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOpening.Leave
        txtOpening.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        txtOpening.ForeColor = colorMybaseTextFore
    End Sub

    Private Sub txtAll_tabControl_Enter(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtTransport.Enter, txtLedgerType.Enter, txtRate.Enter, txtCreditDays.Enter,
        txtIntrest.Enter, txtLimitAmt.Enter, txtLimitDays.Enter, txtLimitBills.Enter, txtCondition.Enter, txtMonDay.Enter, txtSatDay.Enter, txtFriDay.Enter,
        txtThuDay.Enter, txtWedDay.Enter, txtSunDay.Enter, txtTueDay.Enter, txtFormat.Enter, txtNote.Enter, txtBdis1.Enter, txtBdis2.Enter, txtIdis2.Enter,
        txtIdis1.Enter, txtSalMan.Enter, txtRout.Enter, txtArea.Enter, txtStatus.Enter, txtGroupOfAccount.Enter, txtGodwon.Enter, txtHideLedger.Enter,
        txtHikeRate.Enter, TxtOthersTCS.Enter, TxtOtherTcsPer.Enter, TxtOtherLedgerName.Enter
        ' Second-tab boxes only swap colours on focus; they leave ListControl and the status text
        ' untouched.
        Sender.BackColor = colorMybaseSelectedBack
        Sender.ForeColor = colorMybaseSelectedFore
    End Sub

    Private Sub txtAll_tabControl_Leave(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtTransport.Leave, txtLedgerType.Leave, txtRate.Leave, txtCreditDays.Leave,
        txtIntrest.Leave, txtLimitAmt.Leave, txtLimitDays.Leave, txtLimitBills.Leave, txtCondition.Leave, txtMonDay.Leave, txtSatDay.Leave, txtFriDay.Leave,
        txtThuDay.Leave, txtWedDay.Leave, txtSunDay.Leave, txtTueDay.Leave, txtFormat.Leave, txtNote.Leave, txtBdis1.Leave, txtBdis2.Leave, txtIdis2.Leave,
        txtIdis1.Leave, txtSalMan.Leave, txtRout.Leave, txtArea.Leave, txtStatus.Leave, txtGroupOfAccount.Leave, txtGodwon.Leave, txtHideLedger.Leave,
        txtHikeRate.Leave, TxtOthersTCS.Leave, TxtOtherTcsPer.Leave, TxtOtherLedgerName.Leave
        Sender.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        Sender.ForeColor = colorMybaseTextFore
    End Sub

    ''' <summary>
    ''' Shared key handler for the second-tab boxes. txtHideLedger is in the Enter, Leave and
    ''' KeyDown lists but not in this one, so Esc and Ctrl+S do nothing there.
    ''' </summary>
    Private Sub txtAll_tabControl_KeyPress(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTransport.KeyPress, txtLedgerType.KeyPress, txtRate.KeyPress, txtCreditDays.KeyPress,
        txtIntrest.KeyPress, txtLimitAmt.KeyPress, txtLimitDays.KeyPress, txtLimitBills.KeyPress, txtCondition.KeyPress, txtMonDay.KeyPress, txtSatDay.KeyPress, txtFriDay.KeyPress,
        txtThuDay.KeyPress, txtWedDay.KeyPress, txtSunDay.KeyPress, txtTueDay.KeyPress, txtFormat.KeyPress, txtNote.KeyPress, txtBdis1.KeyPress, txtBdis2.KeyPress, txtIdis2.KeyPress,
        txtIdis1.KeyPress, txtSalMan.KeyPress, txtRout.KeyPress, txtArea.KeyPress, txtStatus.KeyPress, txtGroupOfAccount.KeyPress, txtGodwon.KeyPress,
        txtHikeRate.KeyPress, TxtOthersTCS.KeyPress, TxtOtherTcsPer.KeyPress, TxtOtherLedgerName.KeyPress
        ' Asc gives the character code, so comparing it with Keys.Escape (27) matches the Esc
        ' character.
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' There is no return after ExitFromMe, but the Ctrl+S test below cannot match the same
        ' key.
        If KeyAscii = Keys.Escape Then ExitFromMe()
        ' 19 is Ctrl+S. MyOrdno + String.Empty turns Nothing into an empty string so Trim can run.
        ' A blank value saves nothing: it switches to the first tab and sends focus to txtAcGroup,
        ' as the message asks.
        If KeyAscii = 19 Then
            If (MyOrdno + String.Empty).Trim.Length > 0 Then
                SaveChanges()
            Else
                MsgBox("Please select a A/C. Group ")
                TabContol1.SelectedIndex = 0
                txtAcGroup.Focus()
            End If
        End If
    End Sub
    Private Sub txtAll_tabControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTransport.KeyDown, txtLedgerType.KeyDown, txtRate.KeyDown, txtCreditDays.KeyDown,
        txtIntrest.KeyDown, txtLimitAmt.KeyDown, txtLimitDays.KeyDown, txtLimitBills.KeyDown, txtCondition.KeyDown, txtMonDay.KeyDown, txtSatDay.KeyDown, txtFriDay.KeyDown,
        txtThuDay.KeyDown, txtWedDay.KeyDown, txtSunDay.KeyDown, txtTueDay.KeyDown, txtFormat.KeyDown, txtNote.KeyDown, txtBdis1.KeyDown, txtBdis2.KeyDown, txtIdis2.KeyDown,
        txtIdis1.KeyDown, txtSalMan.KeyDown, txtRout.KeyDown, txtArea.KeyDown, txtStatus.KeyDown, txtGroupOfAccount.KeyDown, txtGodwon.KeyDown, txtHideLedger.KeyDown,
        txtHikeRate.KeyDown, TxtOthersTCS.KeyDown, TxtOtherTcsPer.KeyDown, TxtOtherLedgerName.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Up Then
            ' Shift+Tab steps focus back one control in tab order, so Up works as the reverse of
            ' moving forward.
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Windows.Forms.Keys.PageDown Then
            ' PageDown saves under the same MyOrdno check as Ctrl+S, falling back to the first tab
            ' and txtAcGroup when it is blank.
            If (MyOrdno + String.Empty).Trim.Length > 0 Then
                SaveChanges()
            Else
                MsgBox("Please select a A/C. Group ")
                TabContol1.SelectedIndex = 0
                txtAcGroup.Focus()
            End If
        End If
    End Sub
End Class
