' Handles loading and keyboard navigation for the right-eye part of an optical job entry screen,
' and turns blank readings into the tool curve, base, cross and axis figures shown in labels. Load
' sets the size and colours, takes a slot in the shared newItemListForm array and fetches a new
' job number. After that, Enter and Escape key handlers move focus along a fixed chain: entry
' number, entry date, delivery date, status, party, salesman, right lens, right blank fields and
' then left blank. A blank field that has no value opens a lookup form and disables this form
' until the lookup ends. Escape on the first fields closes the screen and gives back the item list
' slot that Load took.
Imports System.Data.SqlClient
Imports System.Speech.Synthesis
Imports Microsoft.AspNetCore.SignalR.Client

Partial Public Class OpticalToolCalcForm
    Inherits System.Windows.Forms.Form

    Private Sub OpticalDetailForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' The form fills the top-left of the parent area and the title label spans its full
            ' width.
            Me.Width = mainwidth
            Me.Height = mainheight2 - 1
            Me.Left = 0
            Me.Top = 0
            lblTitle.Left = 0
            lblTitle.Top = 0
            lblTitle.Width = Me.Width

            Dim CountMDIChildBackGround As Integer = Application.OpenForms.Cast(Of Form).Where(
            Function(openForm) openForm.IsMdiChild).Count()
            Dim Setting As ColorMenu = ColorMenu.Window1
            ' Load_Color_From_ColorMenu fills the shared Color* values, which are then copied into
            ' the colorMybase* fields. The Leave handlers below read those fields to restore each
            ' box's colours.
            Call Load_Color_From_ColorMenu(Setting)
            colorMybaseBack = ColorFormBack
            colorMybaseLabelFore = ColorLableFore
            colorMybaseTextFore = ColorTextFore
            colorMybaseSelectedBack = ColorSelectedBack
            colorMybaseSelectedFore = ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

            Me.BackColor = colorMybaseBack
            panelEntryItem.BackColor = colorMybaseBack
            panelEntryMain.BackColor = colorMybaseBack
            Job_NameIndex = 0
            ' unloadframe here is paired with loadframe in the Escape handlers that return to the
            ' main form.
            Call unloadframe()
            ' Each opening takes the next slot in newItemListForm. This one itemform serves every
            ' lens and blank lookup on the screen, and Escape closes it and frees
            ' the slot.
            ifIndex = ifIndex + 1
            newItemListForm(ifIndex) = New itemform
            ' The new number is fetched on every load, including modify mode.
            txtEntryNo.Text = GetNewBillNo("J", True, "no", mySeries)
            Call align()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub txtEntryDate_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEntryDate.Enter
        txtEntryDate.BackColor = Color.DarkGreen
        txtEntryDate.ForeColor = Color.White
        ' Home puts the caret at the start of the masked date so typing overwrites from the first
        ' character.
        SendKeys.Send("{Home}")
    End Sub
    Private Sub txtDelDate_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDelDate.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
        SendKeys.Send("{Home}")
    End Sub
    Private Sub TextBox_Enter(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtSalMan.Enter, _
    txtL_qty.Enter, txtR_qty.Enter, txtF_qty.Enter, txtF_name.Enter, txtL_add.Enter, _
    txtR_add.Enter, txtL_cyl.Enter, txtR_axis.Enter, txtR_sph.Enter, txtR_cyl.Enter, _
    txtL_axis.Enter, txtStatus.Enter, txtEntryNo.Enter, txtPartyName.Enter, txtDiaR.Enter, txtDiaL.Enter, _
    TxtRSagBlank.Enter, TxtRItemBlank.Enter, TxtRBaseBlank.Enter, TxtRIndexBlank.Enter, txtItemNameL.Enter, _
    txtItemNameR.Enter, TxtLSagBlank.Enter, TxtLItemBlank.Enter, TxtLBaseBlank.Enter, TxtLIndexBlank.Enter, txtL_sph.Enter, txtRemarkBlank.Enter
        Sender.BackColor = Color.DarkGreen
        Sender.ForeColor = Color.White

    End Sub
    Private Sub txtNewParty_Enter(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs)
        Sender.BackColor = Color.White
        Sender.ForeColor = Color.Blue
        ' Home then Shift+End selects the whole text, so the first key typed replaces it.
        SendKeys.Send("{Home}+{End}")
    End Sub
    Private Sub MaskedTextBox1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEntryDate.Leave
        If IsDate(txtEntryDate.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtEntryDate.Focus()
            SendKeys.Send("{Home}")
        Else
            ' A valid date outside the financial year keeps its first six characters (day, month
            ' and separators in the dd-MM-yyyy layout used below) and takes a new year. A date
            ' before the start gets the end year, and a date after the end gets the start year.
            If Convert.ToDateTime(txtEntryDate.Text) < financialyearfrom Then
                txtEntryDate.Text = Mid(txtEntryDate.Text, 1, 6) & Year(financialyearto)
            ElseIf Convert.ToDateTime(txtEntryDate.Text) > financialyearto Then
                txtEntryDate.Text = Mid(txtEntryDate.Text, 1, 6) & Year(financialyearfrom)
            End If
            ' Only new entries get a default delivery date: the entry date plus Setting.DaysOfDelv
            ' days, written in dd-MM-yyyy form.
            If meLoadAs = "new" Then txtDelDate.Text = Format(DateAdd(DateInterval.Day, Setting.DaysOfDelv, Convert.ToDateTime(txtEntryDate.Text)), "dd-MM-yyyy")
        End If
        ' On leaving, each box gets a background ten steps darker than the form background in
        ' every RGB channel, so it is set apart from the form until it is entered again.
        sender.BackColor = ColorTranslator.FromOle(Microsoft.VisualBasic.RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        sender.ForeColor = colorMybaseTextFore
    End Sub
    Private Sub MaskedTextBox2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDelDate.Leave
        If IsDate(txtDelDate.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDelDate.Focus()
            SendKeys.Send("{Home}")
        Else
            ' An early delivery date gives a message and focus goes back, but the text is kept and
            ' the colours are still reset below.
            If Convert.ToDateTime(txtDelDate.Text) < Convert.ToDateTime(txtEntryDate.Text) Then
                MsgBox("DELIVERY DATE MUST GREATER THEN OR EQUAL TO DATE")
                txtDelDate.Focus()
            End If
        End If
        sender.BackColor = ColorTranslator.FromOle(Microsoft.VisualBasic.RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        sender.ForeColor = colorMybaseTextFore
    End Sub
    Private Sub TextBox_Leave(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtSalMan.Leave, _
        txtF_name.Leave, txtL_cyl.Leave, txtR_axis.Leave, txtR_cyl.Leave, txtR_sph.Leave, txtL_axis.Leave, _
        txtL_sph.Leave, txtPartyName.Leave, txtEntryNo.Leave, txtStatus.Leave, txtDiaR.Leave, txtDiaL.Leave, txtRemarkBlank.Leave, _
        TxtRSagBlank.Leave, TxtRItemBlank.Leave, TxtRBaseBlank.Leave, TxtRIndexBlank.Leave, txtItemNameL.Leave, _
        txtItemNameR.Leave, TxtLSagBlank.Leave, TxtLItemBlank.Leave, TxtLBaseBlank.Leave, TxtLIndexBlank.Leave, _
        txtL_add.Leave, txtR_add.Leave

        Sender.BackColor = ColorTranslator.FromOle(Microsoft.VisualBasic.RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        Sender.ForeColor = colorMybaseTextFore
    End Sub
    Private Sub TextaMO_Leave(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtF_qty.Leave, txtL_qty.Leave, txtR_qty.Leave
        Sender.BackColor = ColorTranslator.FromOle(Microsoft.VisualBasic.RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        Sender.ForeColor = colorMybaseTextFore
    End Sub
    Private Sub txtNewParty_Leave(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs)

        ' A fixed green-grey background with white text, unlike the computed colour the other
        ' boxes use.
        Sender.BackColor = ColorTranslator.FromOle(Microsoft.VisualBasic.RGB(140, 180, 150))
        Sender.ForeColor = Color.White
    End Sub
    Private Sub AllText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRemarkBlank.KeyDown, _
     TxtRSagBlank.KeyDown, TxtRItemBlank.KeyDown, TxtRBaseBlank.KeyDown, TxtRIndexBlank.KeyDown, TxtLSagBlank.KeyDown, _
     TxtLItemBlank.KeyDown, TxtLBaseBlank.KeyDown, TxtLIndexBlank.KeyDown

        ' Up arrow moves to the previous control through a simulated Shift+Tab, so these blank
        ' fields can be walked backwards.
        If e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    Private Sub MaskedTextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEntryDate.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                txtDelDate.Focus()
            Case Keys.Escape
                ' The item list slot taken on load is released. In modify mode control returns to
                ' the job list; otherwise the main form is enabled again.
                If meLoadAs = "modify" Then
                    OpticalJobListForm.Enabled = True
                    OpticalJobListForm.DGV.Focus()
                    newItemListForm(ifIndex).Close()
                    ifIndex = ifIndex - 1
                    Me.Close()
                Else
                    ' In new mode the shadow overlay is closed as well, the frame that unloadframe
                    ' hid on load is restored, and focus goes back to the main form's first
                    ' button.
                    ShadowForm.Close()
                    newItemListForm(ifIndex).Close()
                    ifIndex = ifIndex - 1
                    Me.Close()
                    Call loadframe()
                    mainform.Enabled = True
                    mainform.Buttons.Button0.Focus()
                End If
        End Select
    End Sub
    Private Sub MaskedTextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDelDate.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                txtStatus.Focus()
            Case Keys.Escape
                txtEntryDate.Focus()
        End Select
    End Sub
    Private Sub txtStatus_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtStatus.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' KeyAscii is read back after ChangeTextForAll and written into KeyChar below, so any
        ' change the helper makes to it decides which key the box finally sees. A value of 0
        ' suppresses the key.
        Call ChangeTextForAll(Me, KeyAscii, txtStatus, "CASH,CREDIT,SPLIT")
        If KeyAscii = 13 Then

            ' If a party is already filled in, focus just moves on. Otherwise a ledger lookup
            ' opens over a shadow form, and this form stays disabled until that lookup gives
            ' control back.
            If txtPartyName.Text.Length > 0 Then
                txtPartyName.Focus()
            Else
                Me.Enabled = False
                real = "C6"
                ShadowForm.Close()
                ' The shadow is closed before it is shown, so it comes up fresh each time rather
                ' than stacking.
                ShadowForm.Show()
                ' Each ledger lookup takes the next slot of newLedgerForm, just as the item list
                ' uses ifIndex. meLoadAs records this form's name on the lookup.
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = Me.Name
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
            End If


        End If
        If KeyAscii = 27 Then
            txtDelDate.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtEntryNo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtEntryNo.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' Escape here does the same as Escape on the entry date: it frees the item list slot and
        ' returns either to the job list or to the main form.
        If KeyAscii = 27 Then
            If meLoadAs = "modify" Then
                OpticalJobListForm.Enabled = True
                OpticalJobListForm.DGV.Focus()
                newItemListForm(ifIndex).Close()
                ifIndex = ifIndex - 1
                Me.Close()
            Else
                ShadowForm.Close()
                newItemListForm(ifIndex).Close()
                ifIndex = ifIndex - 1
                Me.Close()
                Call loadframe()
                mainform.Enabled = True
                mainform.Buttons.Button0.Focus()
            End If
        End If
        If KeyAscii = 13 Then
            ' If the number is unchanged, Enter moves on. If it differs from MyTransNo, a Yes/No
            ' box (style 4) asks for confirmation. Yes makes the typed number the current one and
            ' raises MyTransNo_Change, but focus stays here, so a second Enter passes the equality
            ' test and moves to the date. No puts the old number back.
            If MyTransNo = txtEntryNo.Text Then
                txtEntryDate.Focus()
            Else
                reply = CStr(MsgBox("Want to Change Entry No.", 4))
                ' The reply is stored as a string, so it is converted back to a number before the
                ' comparison with MsgBoxResult.Yes.
                If CDbl(reply) = MsgBoxResult.Yes Then
                    MyTransNo = txtEntryNo.Text
                    MyTransNo_Change = True
                Else
                    txtEntryNo.Text = MyTransNo
                End If
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtPartyName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPartyName.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 27 Then
            ' Escape clears both the stored party code and name as well as the text, so a later
            ' save cannot keep a stale party, and goes back to the status field.
            myPartyCode = "" : myPartyName = ""
            txtPartyName.Text = ""
            txtStatus.Focus()
            Exit Sub
        End If
        If KeyAscii = 13 And txtPartyName.Text.Length > 0 Then
            ' Enter with a party name moves on only while the salesman box is visible. If it is
            ' hidden, Enter does nothing and falls through to the end of the Sub.
            If TxtSalMan.Visible Then
                TxtSalMan.Focus()
                If txtItemNameR.Text.Length > 0 Then
                    txtItemNameR.Focus()
                Else
                    ' The right lens lookup reuses the item form made on load. Before showing it,
                    ' this sets meLoadAs to the form name plus "LenseR" and copies the party rate.
                    ' Only that suffix differs between the lens and blank lookups.
                    Me.Focus()
                    newItemListForm(ifIndex).meLoadAs = Me.Name + "LenseR"
                    newItemListForm(ifIndex).myLoadRate = myPartyRate
                    ShadowForm.Show()
                    newItemListForm(ifIndex).Show()
                    newItemListForm(ifIndex).AlignMe_TransactionFrom()
                    newItemListForm(ifIndex).ItemList_grid()
                    newItemListForm(ifIndex).DGV.Focus()
                    newItemListForm(ifIndex).lblSearch.Text = ""
                    Me.Enabled = False
                End If
                Exit Sub
            End If
        Else
            ' Any other key, and Enter on an empty name, opens the ledger lookup in the same way
            ' as the status field does. The typed character is not passed on to it.
            Me.Enabled = False
            real = "C6"
            ShadowForm.Close()
            ShadowForm.Show()
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = Me.Name
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))
            newLedgerForm(ledIndex).DGV.Focus()
        End If
    End Sub
    Private Sub TxtSalMan_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtSalMan.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 27 Then
            ' Escape in the salesman box clears the party, not the salesman, and returns to the
            ' status field.
            myPartyCode = "" : myPartyName = ""
            txtPartyName.Text = ""
            txtStatus.Focus()
            Exit Sub
        End If

        If KeyAscii = 13 Then
            If txtItemNameR.Text.Length > 0 Then
                txtItemNameR.Focus()
            Else
                Me.Focus()
                newItemListForm(ifIndex).meLoadAs = Me.Name + "LenseR"
                newItemListForm(ifIndex).myLoadRate = myPartyRate
                ShadowForm.Show()
                newItemListForm(ifIndex).Show()
                newItemListForm(ifIndex).AlignMe_TransactionFrom()
                newItemListForm(ifIndex).ItemList_grid()
                newItemListForm(ifIndex).DGV.Focus()
                newItemListForm(ifIndex).lblSearch.Text = ""
                Me.Enabled = False
            End If
        Else
            ' Any key other than Enter or Escape opens the salesman list, with the typed character
            ' as its first search text. DirectSerch runs at once, so typing into this box filters
            ' the list.
            Me.Enabled = False
            Me.Focus()
            ShadowForm3.Close()
            ShadowForm3.Show()
            SalesManForm.meLoadAs = Me.Name
            ShadowForm3.ShadoAlign(SalesManForm)
            SalesManForm.lblSearch.Text = eventArgs.KeyChar
            SalesManForm.DirectSerch()
            SalesManForm.DGV.Focus()

        End If
    End Sub
    ''' <summary>
    ''' Repeats the Enter path of the salesman box: it goes to the right lens name if one is set, or
    ''' opens the right lens lookup. Being Public, it can continue the chain from outside this form.
    ''' </summary>
    Public Sub GofromSalman()
        If txtItemNameR.Text.Length > 0 Then
            txtItemNameR.Focus()
        Else
            Me.Focus()
            newItemListForm(ifIndex).meLoadAs = Me.Name + "LenseR"
            newItemListForm(ifIndex).myLoadRate = myPartyRate
            ShadowForm.Show()
            newItemListForm(ifIndex).Show()
            newItemListForm(ifIndex).AlignMe_TransactionFrom()
            newItemListForm(ifIndex).ItemList_grid()
            newItemListForm(ifIndex).DGV.Focus()
            newItemListForm(ifIndex).lblSearch.Text = ""
            Me.Enabled = False
        End If

    End Sub
    Private Sub TxtRItemBlank_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtRItemBlank.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' Escape is ignored here, so it neither moves focus nor opens the lookup.
        If KeyAscii = 27 Then
            Exit Sub
        End If
        ' Enter with an item moves to the base reading. Any other key, including Enter on an empty
        ' box, opens the item list with the "BlankR" suffix.
        If KeyAscii = 13 And TxtRItemBlank.Text.Length > 0 Then
            TxtRBaseBlank.Focus()
        Else
            Me.Focus()
            newItemListForm(ifIndex).meLoadAs = Me.Name + "BlankR"
            newItemListForm(ifIndex).myLoadRate = myPartyRate
            ShadowForm.Show()
            newItemListForm(ifIndex).Show()
            newItemListForm(ifIndex).AlignMe_TransactionFrom()
            newItemListForm(ifIndex).ItemList_grid()
            newItemListForm(ifIndex).DGV.Focus()
            newItemListForm(ifIndex).lblSearch.Text = ""
            Me.Enabled = False
        End If
    End Sub
    Private Sub TxtRBaseBlank_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtRBaseBlank.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' Escape and Enter step back and forth along the right blank chain: item, base, index,
        ' sag.
        If KeyAscii = 27 Then
            TxtRItemBlank.Focus()
        End If
        If KeyAscii = 13 Then
            TxtRIndexBlank.Focus()
        End If
    End Sub
    Private Sub TxtRIndexBlank_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtRIndexBlank.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 27 Then
            TxtRBaseBlank.Focus()
        End If
        If KeyAscii = 13 Then
            TxtRSagBlank.Focus()
        End If
    End Sub
    Private Sub TxtRSagBlank_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtRSagBlank.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 27 Then
            TxtRIndexBlank.Focus()
        End If
        If KeyAscii = 13 Then
            ' Enter on the sag reading works out the right-eye tools before focus moves to the
            ' left blank, so the labels always reflect the readings that were entered last.
            Call ToolCalR()
            TxtLItemBlank.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Reads the sag, base and index readings together with the right sph, cyl and axis, and fills
    ''' the four tool labels. Val turns empty or non-numeric text into 0. The labels are cleared
    ''' first, so a step that sets nothing leaves its label blank.
    ''' </summary>
    Private Sub ToolCalR()

        ' Index blank 1.56:
        ' ( Sag Blank Reading / 0.356 )   curve reading
        ' ( Base Reading - (sph x 0.89) )   base tool
        '   base tool - ( cyl x 0.89 )  cross radius


        ' Any other index:

        ' ( Sag Blank Reading / 0.4 )   curve reading
        '   curve reading - sph   base tool
        '   curve reading - ( sph + cyl )  cross radius


        LblRCurvTool.Text = String.Empty
        LblRBaseTool.Text = String.Empty
        LblRCrossTool.Text = String.Empty
        LblRAxisTool.Text = String.Empty


        Dim curv, num, num1, num2, num3, num4, num5 As Double

        ' The index must be the exact text "1.56" to take the first formula. Any other text,
        ' including an empty box, takes the second.
        If TxtRIndexBlank.Text = "1.56" Then

            curv = 0
            ' Example: sag 2.00 / 0.356 = 5.6179, rounded to 5.62.
            curv = Math.Round((Val(TxtRSagBlank.Text) / 0.356), 2)
            LblRCurvTool.Text = curv

            num = 0
            num1 = Val(txtR_sph.Text) * 0.89
            num2 = Math.Round(Val(TxtRBaseBlank.Text) - num1, 2)


            num3 = 0

            ' Snaps the base tool within its quarter-dioptre step. A remainder below 0.06 rounds
            ' down to the quarter, up to 0.12 goes to quarter + 0.12, and anything else goes up to
            ' the next quarter. Example: base 6.00, sph -2.00 gives 6 - (-1.78) = 7.78, remainder
            ' 0.03, so 7.75. A value of 7.85 has remainder 0.10 and becomes 7.87.
            num = (num2 Mod 0.25)

            If num < 0.06 Then
                num2 = Math.Round(num2 - num, 2)
                LblRBaseTool.Text = Format(num2, "0.00")
            ElseIf num <= 0.12 Then
                num2 = Math.Round(num2 + (0.12 - num), 2)
                LblRBaseTool.Text = Format(num2, "0.00")
            ElseIf num <= 0.25 Then
                num2 = Math.Round(num2 + (0.25 - num), 2)
                LblRBaseTool.Text = Format(num2, "0.00")
            End If

            num3 = 0

            num3 = Math.Round(498 / curv, 2)
            num4 = Math.Round(560 / num3, 2)
            num5 = Math.Round(498 / num3, 2)


            ' The cross radius is the snapped base tool minus cyl × 0.89. Example: 7.75 with cyl
            ' -1.00 gives 8.64. The value is written to the label and read back from it to snap
            ' it.
            num4 = num2 - (Val(txtR_cyl.Text) * 0.89)
            LblRCrossTool.Text = num4

            ' Here the remainder is made absolute, so a negative cross value moves away from zero.
            ' Example: -1.30 gives 0.05, so -1.35.
            num3 = Math.Abs(Val(LblRCrossTool.Text) Mod 0.25)

            If num3 < 0.06 Then
                num4 = Math.Round(Val(LblRCrossTool.Text) - num3, 2)
                LblRCrossTool.Text = Format(num4, "0.00")
            ElseIf num3 <= 0.12 Then
                num4 = Math.Round(Val(LblRCrossTool.Text) + (0.12 - num3), 2)
                LblRCrossTool.Text = Format(num4, "0.00")
            ElseIf num3 <= 0.25 Then
                num4 = Math.Round(Val(LblRCrossTool.Text) + (0.25 - num3), 2)
                LblRCrossTool.Text = Format(num4, "0.00")
            End If

            ' With minus cyl the axis is copied unchanged. Otherwise it is turned 90 degrees: 120
            ' becomes 30, 45 becomes 135, and 90 becomes 180.
            If Val(txtR_cyl.Text) < 0 Then

                LblRAxisTool.Text = txtR_axis.Text
            Else
                If Val(txtR_axis.Text) > 90 Then
                    LblRAxisTool.Text = Val(txtR_axis.Text) - 90
                Else
                    LblRAxisTool.Text = Val(txtR_axis.Text) + 90
                End If
            End If


        Else


            curv = 0
            ' Example: sag 2.40 / 0.4 = 6.00 curve. With sph -1.00 the base tool is 7.00, whose
            ' remainder is 0, so it stays 7.00.
            curv = Math.Round((Val(TxtRSagBlank.Text) / 0.4), 2)
            LblRCurvTool.Text = curv

            num = 0
            num1 = curv - Val(txtR_sph.Text)
            num2 = 0

            num3 = 0

            ' Same banding as the 1.56 case, but the first band here includes a remainder of
            ' exactly 0.06, and the base is not rounded to two places before Mod is applied.
            num = (num1 Mod 0.25)
            If num <= 0.06 Then
                LblRBaseTool.Text = Format(num1 - num, "0.00")
            ElseIf num <= 0.12 Then
                LblRBaseTool.Text = Format(num1 + (0.12 - num), "0.00")
            ElseIf num <= 0.25 Then
                LblRBaseTool.Text = Format(num1 + (0.25 - num), "0.00")
            End If
            num4 = 0

            num4 = Math.Round(498 / curv, 2)
            num3 = Math.Round(560 / num4, 2)
            num5 = Math.Round(498 / num4, 2)


            ' The cross radius is the curve minus (sph + cyl). Example: 6.00 - (-1.00 + -0.50) =
            ' 7.50, remainder 0, shown as 7.50. This branch does not make the remainder absolute.
            num4 = curv - (Val(txtR_sph.Text) + Val(txtR_cyl.Text))
            LblRCrossTool.Text = num4

            num3 = Val(LblRCrossTool.Text) Mod 0.25

            If num3 <= 0.06 Then
                LblRCrossTool.Text = Format(Val(LblRCrossTool.Text) - num3, "0.00")
            ElseIf num3 <= 0.12 Then
                LblRCrossTool.Text = Format(Val(LblRCrossTool.Text) + (0.12 - num3), "0.00")
            ElseIf num3 <= 0.25 Then
                LblRCrossTool.Text = Format(Val(LblRCrossTool.Text) + (0.25 - num3), "0.00")
            End If

            If Val(txtR_cyl.Text) < 0 Then

                LblRAxisTool.Text = txtR_axis.Text
            Else
                If Val(txtR_axis.Text) > 90 Then
                    LblRAxisTool.Text = Val(txtR_axis.Text) - 90
                Else
                    LblRAxisTool.Text = Val(txtR_axis.Text) + 90
                End If
            End If


        End If


    End Sub


    Private Sub TxtLItemBlank_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtLItemBlank.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' Escape from the left blank item goes back to the right sag reading, where Enter would
        ' run ToolCalR again.
        If KeyAscii = 27 Then
            TxtRSagBlank.Focus()
            Exit Sub
        End If
        ' Same pattern as the right blank item box, but the item list is opened with the "BlankL"
        ' suffix.
        If KeyAscii = 13 And TxtLItemBlank.Text.Length > 0 Then
            TxtLBaseBlank.Focus()
        Else
            Me.Focus()
            newItemListForm(ifIndex).meLoadAs = Me.Name + "BlankL"
            newItemListForm(ifIndex).myLoadRate = myPartyRate
            ShadowForm.Show()
            newItemListForm(ifIndex).Show()
            newItemListForm(ifIndex).AlignMe_TransactionFrom()
            newItemListForm(ifIndex).ItemList_grid()
            newItemListForm(ifIndex).DGV.Focus()
            newItemListForm(ifIndex).lblSearch.Text = ""
            Me.Enabled = False
        End If
    End Sub

End Class
