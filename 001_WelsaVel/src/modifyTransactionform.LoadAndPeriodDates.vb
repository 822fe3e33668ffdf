Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnUploadRendaNia As WavesControlsLib.WavesButton
    Private Sub txtDateFrom_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtDateFrom.Enter
        ' sender is an Object, so these property sets are late-bound and need Option Strict Off.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtDateFrom_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown
        ' Escape (27) leaves the period screen. When the zoom-in list still has rows, control goes
        ' back to that list. Otherwise it goes back to the main menu.
        If e.KeyCode = 27 Then
            If TableZoomInList.Rows.Count > 0 Then
                ' Close the current form before decrementing mTFind, because modTranForm(mTFind)
                ' must still point at this form.
                modTranForm(mTFind).Close()

                mTFind = mTFind - 1

                ' TFindex is read just after this call, so the call has to stay between the
                ' decrement and the ZoomInListForm setup.
                Get_TfIndex()

                ZoomInListForm.meLoadAs = "MODIFY"
                ZoomInListForm.meLoadFrom = newTranForm(TFindex).Name
                ZoomInListForm.meLoadFromForm = newTranForm(TFindex)
                ZoomInListForm.meFocusTo = newTranForm(TFindex).DGV
                ZoomInListForm.myMenuCommand = newTranForm(TFindex).myMenuMainFormModify
                ZoomInListForm.Show()
            Else
                ' TFindex is reset before loadframe and before mTFind is decremented. This path
                ' leaves no transaction form open.
                TFindex = 0
                loadframe()
                mTFind = mTFind - 1
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
                Close()
            End If
        End If
        If e.KeyCode = 13 Then

            ' Reset the flag before moving focus. If nothing sets dateValidated to True while
            ' focus changes, focus returns to txtDateFrom and the user stays on the bad date.
            dateValidated = False
            txtDateTo.Focus()

            If dateValidated = False Then
                txtDateFrom.Focus()
            Else

                ' Put the caret at the start of the masked box so typing overwrites the date from
                ' the first position.
                System.Windows.Forms.SendKeys.Send("{Home}")

            End If

        End If
    End Sub
    Private Sub txtDateFrom_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtDateFrom.Leave
        sender.BackColor = Color.Linen
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub txtDateTo_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtDateTo.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtDateTo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateTo.KeyDown
        ' Same Escape handling as txtDateFrom_KeyDown. Change both handlers together.
        If e.KeyCode = 27 Then
            If TableZoomInList.Rows.Count > 0 Then
                modTranForm(mTFind).Close()


                mTFind = mTFind - 1

                Get_TfIndex()

                ZoomInListForm.meLoadAs = "MODIFY"
                ZoomInListForm.meLoadFrom = newTranForm(TFindex).Name
                ZoomInListForm.meLoadFromForm = newTranForm(TFindex)
                ZoomInListForm.meFocusTo = newTranForm(TFindex).DGV
                ZoomInListForm.myMenuCommand = newTranForm(TFindex).myMenuMainFormModify
                ZoomInListForm.Show()
            Else

                TFindex = 0
                loadframe()
                mTFind = mTFind - 1
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
                Close()
            End If
        End If
        If e.KeyCode = 13 Then

            ' Same validation pattern as txtDateFrom, but success moves focus to btnAccept and
            ' sends no Home key.
            dateValidated = False
            btnAccept.Focus()

            If dateValidated = False Then
                txtDateTo.Focus()

            End If

        End If
        ' Up arrow (38) goes back to the From date with the caret at its start.
        If e.KeyCode = 38 Then
            txtDateFrom.Focus()
            SendKeys.Send("{Home}")

        End If
    End Sub
    Private Sub txtDateTo_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtDateTo.Leave
        sender.BackColor = Color.Linen
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub modifyTransactionform_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        modDgvIndex = 0
        Call Load_Color_From_ColorMenu(ColorMenu.Window1)
        ' Color is a structure, so these fields keep the Window1 colours as they were at load
        ' time.
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        ' The grid stays hidden while the period panel is shown.
        DGV.Visible = False
        unloadframe()
        alignform()
        ' Only Labels placed directly in panelHeader are recoloured. Labels inside nested
        ' containers keep their colour.
        For Each meControl As Control In Me.panelHeader.Controls
            If TypeOf meControl Is Label Then
                meControl.ForeColor = colorMybaseLabelFore
            End If
        Next

        shado("selectperiod")
        panelSelectperiod.Visible = True

        ' The combo gets "2D" as its value even though it is hidden on this screen.
        cmbGraphStyle.Text = "2D"
        cmbGraphStyle.Visible = False

        If meChallan Then
            'While doing modify from Kachcha_modify form, the user can select Entry No Or Challan No as search parameter If Modify is Processed
            'through Kachcha_modify form, then the default parameter is Challan No 
            '/But if modify is processed through Main_form ,then the default Parameter is Entry No.
            'At New Entry Form,s sale,purchase,creditnote,debitnote,we have entry no as parameter in Search Field so while doing modify through
            'those forms kachcha_modify form will open with parameter enrtyno.but in Kachchas and sale_order,purchase_order,debitnote_order,credit_Order
            'etc,we have challan no as parameter.While doing modify through Kcachcha_modify form,Challan Number is default parameter.
            'Since Kachcha_modify form serves too many types of Data transfer forms.,so it is kept change by the user
            If modMDIStype(mTFind) = "P" And Setting.EntryNoinBill = "P" Then
                ' A default is set only when the caller left mySearchVariable empty, so a value
                ' passed in always wins.
                If mySearchVariable = vbNullString Then mySearchVariable = "entryno"
            Else
                If mySearchVariable = vbNullString Then mySearchVariable = "challan"
            End If
        Else
            If modMDIStype(mTFind) = "P" And Setting.EntryNoinBill = "P" Then
                If mySearchVariable = vbNullString Then mySearchVariable = "entryno"
            Else
                If mySearchVariable = vbNullString Then mySearchVariable = "vcn"
            End If
        End If
        ' The number and date columns the list's queries name: the challan's or the bill's.
        vcnname = If(meChallan, "challan", "vcn")
        datename = If(meChallan, "chdate", "date")
    End Sub

End Class
