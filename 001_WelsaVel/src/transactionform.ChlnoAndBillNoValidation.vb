' Handles the challan number box and the bill number box on the transaction form. The challan box
' only swaps its colours when it gains or loses focus. The bill number handler branches first on
' the modify mode in ModifyDirectType and then on the document type in mdistype(TFindex). It asks
' CheckBillNo_AllType whether the typed number is already taken, treating a True result as a
' duplicate. An accepted change sets checkbillno and MyTransNo and calls an update routine, and a
' cascade driven by settings then picks the next field to focus. BillNoChangeProcessStatus is
' cleared at the end of every path.
Imports System.Security.Policy
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports WelsaVel.AI
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses "challan" rather than "vcn" as the second argument to CheckBillNo_AllType when a new
    ''' number is being checked. The two modify modes ignore it and ask CheckChallan(TFindex)
    ''' instead.
    ''' </summary>
    Public MeAsChallan As Boolean = False



    ''' <summary>
    ''' eventSender is typed Object, so these colour assignments are late-bound and need Option
    ''' Strict Off. Enter sets the selected colours and Leave restores the normal base colours.
    ''' </summary>
    Private Sub txtChlno_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles txtChlno.Enter
        eventSender.BackColor = colorMybaseSelectedBack
        eventSender.ForeColor = colorMybaseSelectedFore
    End Sub
    Private Sub txtChlno_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles txtChlno.Leave
        eventSender.BackColor = colorMybaseBack
        eventSender.ForeColor = colorMybaseTextFore
    End Sub
    ''' <summary>
    ''' Has no parameters and reads all its input from form state: ModifyDirectType, oldBillNo,
    ''' MyTransNo, TFindex, MyPartyCode, meEscFromBillNo and Setting. The mode values "no" and "all"
    ''' are handled first. Any other value falls through to the new-entry checks below.
    ''' </summary>
    Private Sub TxtBillNo_ValidationEvent()

        ' Mode "no" edits only the number. Every outcome here locks panelHeader and txtBillNo,
        ' enables panelModify and focuses btnModifyBillNoTransaction, so control returns to the
        ' modify panel whatever the user answers.
        If ModifyDirectType = "no" Then
            ' An unchanged number skips the duplicate check and the prompt entirely. It still
            ' resets the box and returns to the modify panel below.
            If txtBillNo.Text <> oldBillNo Then

                Dim mydupb As Boolean = False

                ' If CheckChallan(TFindex) returns False the lookup uses "vcn", otherwise
                ' "challan". IIf returns Object, which is converted to String here.
                Dim mychtype As String = IIf(CheckChallan(TFindex) = False, "vcn", "challan")

                ' For types P and D the lookup adds "codep" matched to MyPartyCode, so the number
                ' only needs to be free for that party. Every other type passes blank criteria and
                ' checks the number across the whole type.
                If mdistype(TFindex) = "P" Or mdistype(TFindex) = "D" Then
                    mydupb = CheckBillNo_AllType("mdis", mychtype, txtBillNo.Text, "=", "codep", MyPartyCode, "=", mdistype(TFindex))
                Else
                    mydupb = CheckBillNo_AllType("mdis", mychtype, txtBillNo.Text, "=", "", "", "", mdistype(TFindex))
                End If

                If mydupb = False Then

                    ' Yes commits: checkbillno becomes "change", MyTransNo takes the trimmed text
                    ' and Update_ModifyBill_BillNo is called. No puts oldBillNo back into the box.
                    reply = MsgBox("Want to change Number ?", MsgBoxStyle.YesNo)
                    If reply = MsgBoxResult.Yes Then
                        checkbillno = "change"
                        MyTransNo = Microsoft.VisualBasic.Trim(txtBillNo.Text)
                        Update_ModifyBill_BillNo()
                    Else
                        txtBillNo.Text = oldBillNo
                    End If
                    panelHeader.Enabled = False
                    txtBillNo.Enabled = False
                    panelModify.Enabled = True
                    btnModifyBillNoTransaction.Focus()

                Else
                    MsgBox("No. allready exist! Duplicate not allow")
                    txtBillNo.Text = oldBillNo
                    panelHeader.Enabled = False
                    txtBillNo.Enabled = False
                    panelModify.Enabled = True
                    btnModifyBillNoTransaction.Focus()
                End If
            Else
                txtBillNo.Text = oldBillNo
                panelHeader.Enabled = False
                txtBillNo.Enabled = False
                panelModify.Enabled = True
                btnModifyBillNoTransaction.Focus()
            End If
        ElseIf ModifyDirectType = "all" Then
            If txtBillNo.Text <> oldBillNo Then
                Dim mydupb As Boolean = False

                Dim mychtype As String = IIf(CheckChallan(TFindex) = False, "vcn", "challan")

                If mdistype(TFindex) = "P" Or mdistype(TFindex) = "D" Then
                    mydupb = CheckBillNo_AllType("mdis", mychtype, txtBillNo.Text, "=", "codep", MyPartyCode, "=", mdistype(TFindex))
                Else
                    mydupb = CheckBillNo_AllType("mdis", mychtype, txtBillNo.Text, "=", "", "", "", mdistype(TFindex))
                End If
                If mydupb = False Then

                    reply = MsgBox("Want to change Number ?", MsgBoxStyle.YesNo)
                    If reply = MsgBoxResult.Yes Then
                        checkbillno = "change"
                        MyTransNo = Microsoft.VisualBasic.Trim(txtBillNo.Text)
                        Update_ModifyBill_datepartybillnosalman()
                        ' The stock-receipt date box is enabled and focused when it is visible.
                        ' Otherwise the bill date box is used, so editing continues with the date
                        ' field that the form shows.
                        If txtStockRecDate.Visible = True Then
                            txtStockRecDate.Enabled = True
                            txtStockRecDate.Focus()
                        Else
                            txtBillDate.Enabled = True
                            txtBillDate.Focus()
                        End If
                    Else
                        txtBillNo.Text = oldBillNo
                        txtBillNo.Focus()
                    End If

                Else
                    MsgBox("No. allready exist! Duplicate not allow")
                    txtBillNo.Text = oldBillNo
                    txtBillNo.Focus()
                End If
            End If
            ' Picks the next input by the first matching rule: salesman, then status, rate ABC,
            ' challan number, store, patient fields, and finally the item grid. For example,
            ' AskSalesman "N" with MyPartyOrdno " C2 " (which trims to "C2") and AskRateABC "Y"
            ' focuses txtRateABC. The same cascade is repeated in the two new-entry branches
            ' below.
            If Setting.AskSalesman = "Y" Then
                txtSalesMan.Focus()
            ElseIf Microsoft.VisualBasic.Trim(MyPartyOrdno) <> "C2" Then
                txtStatus.Focus()
            ElseIf Setting.AskRateABC = "Y" Then
                Call Shado("rateABC")
                txtRateABC.Focus()
                panelHeader.Enabled = False
            ElseIf Setting.AskChlNo = "Y" Then
                Call Shado("chlno")
                txtChlno.Focus()
                panelHeader.Enabled = False
            ElseIf Setting.Store <> "01" And Setting.StoreAsk = "I" And mdistype(TFindex) <> "V" And mdistype(TFindex) <> "X" Then
                If mdistype(TFindex) = "L" And MyPartyCode = "165" Then

                    Call Shado("Store")
                    panelStore.Visible = True
                    ' A store name already in the box is kept. Otherwise myStoreFrom, if unset,
                    ' takes UserPower.Godwon unless that value is "Z", in which case it takes "A".
                    ' The name shown is then looked up with GetStoreName.
                    If txtStoreFrom.Text.Length = 0 Then
                        If myStoreFrom = Nothing Then
                            myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
                        End If
                        txtStoreFrom.Text = GetStoreName(myStoreFrom)
                    End If
                    txtStoreFrom.Focus()
                    Label21.Visible = True
                    txtStoreTo.Visible = True
                    panelHeader.Enabled = False

                Else
                    Call Shado("Store")
                    panelStore.Visible = True
                    If txtStoreFrom.Text.Length = 0 Then
                        If myStoreFrom = Nothing Then
                            myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
                        End If
                        txtStoreFrom.Text = GetStoreName(myStoreFrom)
                    End If
                    txtStoreFrom.Focus()
                    Label21.Visible = False
                    txtStoreTo.Visible = False
                    panelHeader.Enabled = False

                End If
            ElseIf Setting.AskPatient = "Y" And InStr(comptype, "PETROL PUMP") = 0 And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L") Then
                If Setting.CustomerMobileFirst = "Y" Then
                    txtGeneral2.Focus()
                Else
                    txtGeneral1.Focus()
                End If
            Else
                ' With rows present, the cell named myDgvCurrentCellName in the last row gets
                ' focus. An empty grid gets one new row first, and only in that case is
                ' panelHeader disabled.
                If DGV.Rows.Count > 0 Then
                    DGV.Enabled = True
                    DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                    DGV.Focus()

                    ' When Excise and ExciseAsk are both "Y", the grid is disabled again straight
                    ' away and the excise detail panel takes focus before item entry.
                    If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                        DGV.Enabled = False
                        Call Shado("ExciseDetail")
                        panelExciseDetail.Visible = True
                        txtExciseOn.Focus()
                    End If
                Else
                    DGV.Rows.Add(1)
                    DGV.Enabled = True
                    DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                    DGV.Focus()

                    If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                        DGV.Enabled = False
                        Call Shado("ExciseDetail")
                        panelExciseDetail.Visible = True
                        txtExciseOn.Focus()
                    End If
                    panelHeader.Enabled = False
                End If
            End If
        ElseIf mdistype(TFindex) = "P" Or mdistype(TFindex) = "D" Then
            ' If the user left the bill number with Escape, meEscFromBillNo is set and the box is
            ' simply cleared. No lookup is run in that case.
            If Not meEscFromBillNo Then
                ' MyTransNo is overwritten with the trimmed text before the lookup. On a
                ' duplicate, the restore below therefore writes back this trimmed entry.
                MyTransNo = Microsoft.VisualBasic.Trim(txtBillNo.Text)
                ' New entry uses the form's MeAsChallan flag rather than CheckChallan(TFindex) to
                ' choose "challan" or "vcn".
                Dim mychtype As String = IIf(MeAsChallan = False, "vcn", "challan")


                If CheckBillNo_AllType("mdis", mychtype, txtBillNo.Text, "=", "codep", MyPartyCode, "=", mdistype(TFindex)) = False Then
                    If Setting.AskSalesman = "Y" Then
                        txtSalesMan.Focus()
                    ElseIf Microsoft.VisualBasic.Trim(MyPartyOrdno) <> "C2" Then
                        txtStatus.Focus()
                    ElseIf Setting.AskRateABC = "Y" Then
                        Call Shado("rateABC")
                        txtRateABC.Focus()
                        panelHeader.Enabled = False
                    ElseIf Setting.AskChlNo = "Y" Then
                        Call Shado("chlno")
                        txtChlno.Focus()
                        panelHeader.Enabled = False
                    ElseIf Setting.Store <> "01" And Setting.StoreAsk = "I" And mdistype(TFindex) <> "V" And mdistype(TFindex) <> "X" Then
                        If mdistype(TFindex) = "L" And MyPartyCode = "165" Then
                            Call Shado("Store")
                            panelStore.Visible = True
                            If txtStoreFrom.Text.Length = 0 Then
                                If myStoreFrom = Nothing Then
                                    myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
                                End If
                                txtStoreFrom.Text = GetStoreName(myStoreFrom)
                            End If
                            txtStoreFrom.Focus()
                            Label21.Visible = True
                            txtStoreTo.Visible = True
                            panelHeader.Enabled = False
                        Else
                            Call Shado("Store")
                            panelStore.Visible = True
                            If txtStoreFrom.Text.Length = 0 Then
                                If myStoreFrom = Nothing Then
                                    myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
                                End If
                                txtStoreFrom.Text = GetStoreName(myStoreFrom)
                            End If
                            txtStoreFrom.Focus()
                            Label21.Visible = False
                            txtStoreTo.Visible = False
                            panelHeader.Enabled = False
                        End If
                    ElseIf Setting.AskPatient = "Y" And InStr(comptype, "PETROL PUMP") = 0 And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L") Then
                        If Setting.CustomerMobileFirst = "Y" Then
                            txtGeneral2.Focus()
                        Else
                            txtGeneral1.Focus()
                        End If
                    Else
                        If DGV.Rows.Count > 0 Then
                            DGV.Enabled = True
                            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                            DGV.Focus()

                            If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                                DGV.Enabled = False
                                Call Shado("ExciseDetail")
                                panelExciseDetail.Visible = True
                                txtExciseOn.Focus()
                            End If
                        Else
                            DGV.Rows.Add(1)
                            DGV.Enabled = True
                            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                            DGV.Focus()

                            If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                                DGV.Enabled = False
                                Call Shado("ExciseDetail")
                                panelExciseDetail.Visible = True
                                txtExciseOn.Focus()
                            End If
                            panelHeader.Enabled = False
                        End If
                    End If
                Else
                    MsgBox("No. allready exist! Duplicate not allow")
                    txtBillNo.Text = MyTransNo
                    txtBillNo.Focus()
                End If
            Else
                txtBillNo.Text = String.Empty
            End If


        ElseIf Microsoft.VisualBasic.Trim(MyTransNo) = Microsoft.VisualBasic.Trim(txtBillNo.Text) Then
            If Not meEscFromBillNo Then
                If Setting.AskSalesman = "Y" Then
                    txtSalesMan.Focus()
                ElseIf Microsoft.VisualBasic.Trim(MyPartyOrdno) <> "C2" Then
                    txtStatus.Focus()
                ElseIf Setting.AskRateABC = "Y" Then
                    Call Shado("rateABC")
                    txtRateABC.Focus()
                    panelHeader.Enabled = False
                ElseIf Setting.AskChlNo = "Y" Then
                    Call Shado("chlno")
                    txtChlno.Focus()
                    panelHeader.Enabled = False
                ElseIf Setting.Store <> "01" And Setting.StoreAsk = "I" And mdistype(TFindex) <> "V" And mdistype(TFindex) <> "X" Then
                    If mdistype(TFindex) = "L" And MyPartyCode = "165" Then

                        Call Shado("Store")
                        panelStore.Visible = True
                        If txtStoreFrom.Text.Length = 0 Then
                            If myStoreFrom = Nothing Then
                                myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
                            End If
                            txtStoreFrom.Text = GetStoreName(myStoreFrom)
                        End If
                        txtStoreFrom.Focus()
                        Label21.Visible = True
                        txtStoreTo.Visible = True
                        panelHeader.Enabled = False

                    Else
                        Call Shado("Store")
                        panelStore.Visible = True
                        If txtStoreFrom.Text.Length = 0 Then
                            If myStoreFrom = Nothing Then
                                myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
                            End If
                            txtStoreFrom.Text = GetStoreName(myStoreFrom)
                        End If
                        txtStoreFrom.Focus()
                        Label21.Visible = False
                        txtStoreTo.Visible = False
                        panelHeader.Enabled = False

                    End If
                ElseIf Setting.AskPatient = "Y" And InStr(comptype, "PETROL PUMP") = 0 And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L") Then
                    If Setting.CustomerMobileFirst = "Y" Then
                        txtGeneral2.Focus()
                    Else
                        txtGeneral1.Focus()
                    End If
                Else
                    If DGV.Rows.Count > 0 Then
                        DGV.Enabled = True
                        DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                        DGV.Focus()

                        If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                            DGV.Enabled = False
                            Call Shado("ExciseDetail")
                            panelExciseDetail.Visible = True
                            txtExciseOn.Focus()
                        End If
                    Else
                        DGV.Rows.Add(1)
                        DGV.Enabled = True
                        DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                        DGV.Focus()

                        If Setting.Excise = "Y" And Setting.ExciseAsk = "Y" Then
                            DGV.Enabled = False
                            Call Shado("ExciseDetail")
                            panelExciseDetail.Visible = True
                            txtExciseOn.Focus()
                        End If
                        panelHeader.Enabled = False
                    End If
                End If
            End If
        Else
            ' The remaining case is a changed number on a type other than P or D. It is checked
            ' across the whole type without the party criterion.
            Dim mychtype As String = IIf(MeAsChallan = False, "vcn", "challan")
            If CheckBillNo_AllType("mdis", mychtype, txtBillNo.Text, "=", "", "", "", mdistype(TFindex)) = False Then

                ' On Yes, focus moves to the date box before
                ' Update_ModifyBill_datepartybillnosalman is called, which is the reverse of the
                ' order used in mode "all". On No, the previous MyTransNo is put back into the
                ' box.
                If MsgBox("WANT TO CHANGE BILL NO.", MsgBoxStyle.YesNo, "Change bill no.") = MsgBoxResult.Yes Then
                    checkbillno = "change"
                    MyTransNo = Microsoft.VisualBasic.Trim(txtBillNo.Text)
                    If txtStockRecDate.Visible = True Then
                        txtStockRecDate.Focus()
                    Else
                        txtBillDate.Focus()
                    End If
                    Update_ModifyBill_datepartybillnosalman()
                Else
                    txtBillNo.Text = MyTransNo
                End If

            Else
                ' The duplicate message restores the last accepted MyTransNo and keeps focus on
                ' the bill number box so the user can type again.
                MsgBox("No. allready exist! Duplicate not allow")
                txtBillNo.Text = MyTransNo
                txtBillNo.Focus()
            End If
        End If
        ' The method has no early exit, so this flag is cleared after every mode and outcome
        ' above.
        BillNoChangeProcessStatus = False
    End Sub

End Class
