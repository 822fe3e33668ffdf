' Shows popup panels on the transaction form by a string key, placing one shared shadow panel
' behind whichever popup is chosen and raising the popup above it. For each key, shado sizes the
' shadow to the popup and offsets it 10 pixels right and down. Some keys first move the popup,
' either below the item rate textbox or centred on the form, resize it from a setting, or move
' keyboard focus to a control picked by a setting or by the transaction mode. The shadow is
' measured after any move or resize in the same case, so that order must be kept.
' PleaseRelaxForm_Show and PleaseRelaxForm_Close wrap a long task with the wait form and its
' shadow form, and callers pair them.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

#Region "shadow"

    ''' <summary>
    ''' frm is passed ByRef but is only read here. A key that matches no case falls through the
    ''' Select with no Case Else, so the form is left untouched.
    ''' </summary>
    Sub shado(ByRef frm As String)

        Select Case frm

            ' Each simple case copies the popup's size into panelShadow and offsets it by 10
            ' pixels, so only a strip shows at the right and bottom edges. The popup's
            ' BringToFront then puts it over the shadow. The shadow does not follow the popup
            ' afterwards, so moving or resizing the popup needs another call.
            Case "Exit"

                panelShadow.Visible = True
                panelShadow.Width = panelExit.Width
                panelShadow.Height = panelExit.Height
                panelShadow.Left = panelExit.Left + 10
                panelShadow.Top = panelExit.Top + 10
                panelExit.Visible = True
                panelExit.BringToFront()

            Case "Save"

                panelShadow.Visible = True
                panelShadow.Width = panelSave.Width
                panelShadow.Height = panelSave.Height
                panelShadow.Left = panelSave.Left + 10
                panelShadow.Top = panelSave.Top + 10
                panelSave.Visible = True
                panelSave.BringToFront()

            ' Unlike Exit and Save, this case and several after it only call BringToFront without
            ' setting Visible, so the panel shows only if it is already visible.
            Case "Delete"

                panelShadow.Visible = True
                panelShadow.Width = panelDelete.Width
                panelShadow.Height = panelDelete.Height
                panelShadow.Left = panelDelete.Left + 10
                panelShadow.Top = panelDelete.Top + 10
                panelDelete.BringToFront()

            Case "Cancel"

                panelShadow.Visible = True
                panelShadow.Width = panelCancel.Width
                panelShadow.Height = panelCancel.Height
                panelShadow.Left = panelCancel.Left + 10
                panelShadow.Top = panelCancel.Top + 10
                panelCancel.BringToFront()

            Case "Print"

                panelShadow.Visible = True
                panelShadow.Width = panelPrint.Width
                panelShadow.Height = panelPrint.Height
                panelShadow.Left = panelPrint.Left + 10
                panelShadow.Top = panelPrint.Top + 10
                panelPrint.BringToFront()

            Case "PrintAll"

                panelShadow.Visible = True
                panelShadow.Width = panelPrintAll.Width
                panelShadow.Height = panelPrintAll.Height
                panelShadow.Left = panelPrintAll.Left + 10
                panelShadow.Top = panelPrintAll.Top + 10
                panelPrintAll.BringToFront()

            Case "LoadDetail"

                panelShadow.Visible = True
                panelShadow.Width = panelLoadBillDetail.Width
                panelShadow.Height = panelLoadBillDetail.Height
                panelShadow.Left = panelLoadBillDetail.Left + 10
                panelShadow.Top = panelLoadBillDetail.Top + 10
                panelLoadBillDetail.BringToFront()

            ' The layout follows setting.AutoRemark: "R" gives the short 280-pixel remark layout,
            ' and any other value, including empty, gives the full 438-pixel one. The height is
            ' set before the shadow copies it, so the shadow matches the new size.
            Case "ItemTaxDetail"
                panelItemDetail_ReArrange(setting.AutoRemark)

                If setting.AutoRemark = "R" Then
                    panelItemTaxDetail.Height = 280
                Else
                    panelItemTaxDetail.Height = 438
                End If

                panelShadow.Visible = True
                panelShadow.Width = panelItemTaxDetail.Width
                panelShadow.Height = panelItemTaxDetail.Height
                panelShadow.Left = panelItemTaxDetail.Left + 10
                panelShadow.Top = panelItemTaxDetail.Top + 10
                panelItemTaxDetail.BringToFront()
                ' Under "R" focus goes to the first remark box. Otherwise it goes to the tax box,
                ' or to the SGST box when the tax box is hidden, because a hidden control cannot
                ' take focus.
                If setting.AutoRemark = "R" Then
                    txtItemDetailRemark1.Focus()
                Else
                    If txtItemDetailTax.Visible = False Then
                        txtItemDetaiSGST.Focus()
                    Else
                        txtItemDetailTax.Focus()
                    End If
                End If

            ' Forces the full "D" layout whatever AutoRemark holds, and centres the panel
            ' vertically. With a form Height of 738, Top = (738 - 438) / 2 = 150. The Double from
            ' / is converted to the integer Top.
            Case "ItemTaxDetailDirect"

                panelItemDetail_ReArrange("D")

                panelItemTaxDetail.Height = 438

                panelItemTaxDetail.Top = (Me.Height - panelItemTaxDetail.Height) / 2
                panelShadow.Visible = True
                panelShadow.Width = panelItemTaxDetail.Width
                panelShadow.Height = panelItemTaxDetail.Height
                panelShadow.Left = panelItemTaxDetail.Left + 10
                panelShadow.Top = panelItemTaxDetail.Top + 10
                panelItemTaxDetail.BringToFront()

                If txtItemDetailTax.Visible = False Then
                    txtItemDetaiSGST.Focus()
                Else
                    txtItemDetailTax.Focus()
                End If

            ' Forces the "R" layout at 280 pixels, centred the same way. A 738-pixel form gives
            ' Top = (738 - 280) / 2 = 229, and focus goes straight to the first remark box.
            Case "ItemTaxDetailDirectRemark"

                panelItemDetail_ReArrange("R")

                panelItemTaxDetail.Height = 280

                panelItemTaxDetail.Top = (Me.Height - panelItemTaxDetail.Height) / 2
                panelShadow.Visible = True
                panelShadow.Width = panelItemTaxDetail.Width
                panelShadow.Height = panelItemTaxDetail.Height
                panelShadow.Left = panelItemTaxDetail.Left + 10
                panelShadow.Top = panelItemTaxDetail.Top + 10
                panelItemTaxDetail.BringToFront()

                txtItemDetailRemark1.Focus()
            Case "ExciseDetail"

                panelShadow.Visible = True
                panelShadow.Width = panelExciseDetail.Width
                panelShadow.Height = panelExciseDetail.Height
                panelShadow.Left = panelExciseDetail.Left + 10
                panelShadow.Top = panelExciseDetail.Top + 10
                panelExciseDetail.BringToFront()

            Case "Store"

                panelShadow.Visible = True
                panelShadow.Width = panelStore.Width
                panelShadow.Height = panelStore.Height
                panelShadow.Left = panelStore.Left + 10
                panelShadow.Top = panelStore.Top + 10
                panelStore.BringToFront()

            Case "Formula"

                panelShadow.Visible = True
                panelShadow.Width = panelFormula.Width
                panelShadow.Height = panelFormula.Height
                panelShadow.Left = panelFormula.Left + 10
                panelShadow.Top = panelFormula.Top + 10
                panelFormula.BringToFront()

            Case "Volume"

                panelShadow.Visible = True
                panelShadow.Width = panelVolumeDis.Width
                panelShadow.Height = panelVolumeDis.Height
                panelShadow.Left = panelVolumeDis.Left + 10
                panelShadow.Top = panelVolumeDis.Top + 10
                panelVolumeDis.BringToFront()

            Case "ItemRegister"

                panelShadow.Visible = True
                panelShadow.Width = panelItemRegister.Width
                panelShadow.Height = panelItemRegister.Height
                panelShadow.Left = panelItemRegister.Left + 10
                panelShadow.Top = panelItemRegister.Top + 10
                panelItemRegister.BringToFront()

            Case "PrintExport"

                panelShadow.Visible = True
                panelShadow.Width = panelPrintEport.Width
                panelShadow.Height = panelPrintEport.Height
                panelShadow.Left = panelPrintEport.Left + 10
                panelShadow.Top = panelPrintEport.Top + 10
                panelPrintEport.BringToFront()

            Case "import"
                panelShadow.Visible = True
                panelShadow.Width = panelImport.Width
                panelShadow.Height = panelImport.Height
                panelShadow.Left = panelImport.Left + 10
                panelShadow.Top = panelImport.Top + 10
                panelImport.BringToFront()

            Case "itemwise"

                panelShadow.Visible = True
                panelShadow.Width = panelItemWise.Width
                panelShadow.Height = panelItemWise.Height
                panelShadow.Left = panelItemWise.Left + 10
                panelShadow.Top = panelItemWise.Top + 10
                panelItemWise.Visible = True
                panelItemWise.BringToFront()


            Case "ratechange"

                panelShadow.Visible = True
                panelShadow.Width = panelRateChange.Width
                panelShadow.Height = panelRateChange.Height
                panelShadow.Left = panelRateChange.Left + 10
                panelShadow.Top = panelRateChange.Top + 10
                panelRateChange.Visible = True

                panelRateChange.BringToFront()

                ' "P" focuses the party button and "R" the list button. Any other value, including
                ' empty, focuses the don't-change button, so pressing Enter runs that choice.
                If setting.RateChangeSaveFocus = "P" Then
                    btnRateChangeParty.Focus()
                ElseIf setting.RateChangeSaveFocus = "R" Then
                    btnRateChangeList.Focus()
                Else
                    btnRateChangeDont.Focus()
                End If

            Case "chlno"
                panelShadow.Visible = True
                panelShadow.Width = panelChallan.Width
                panelShadow.Height = panelChallan.Height
                panelShadow.Left = panelChallan.Left + 10
                panelShadow.Top = panelChallan.Top + 10
                panelChallan.Visible = True
                panelChallan.BringToFront()
            ' Entry mode: the grid is hidden, the label and textbox are shown, and the panel
            ' shrinks to 80 pixels and is centred on both axes. With a form Width of 1000 and a
            ' panel Width of 300, Left = 350. The centring comes after the height change, so Top
            ' uses the new height.
            Case "rateABC"

                rateDGV.Visible = False
                panelRateABC.Height = 80
                lblRateABC.Visible = True
                txtRateABC.Visible = True
                panelRateABC.Left = (Me.Width - panelRateABC.Width) / 2
                panelRateABC.Top = (Me.Height - panelRateABC.Height) / 2

                panelShadow.Visible = True
                panelShadow.Width = panelRateABC.Width
                panelShadow.Height = panelRateABC.Height
                panelShadow.Left = panelRateABC.Left + 10
                panelShadow.Top = panelRateABC.Top + 10
                panelRateABC.Visible = True
                panelRateABC.BringToFront()

            ' List mode swaps the textbox for the grid and leaves the panel height as it currently
            ' is. The panel is then anchored to the item rate textbox instead of centred.
            Case "rateABCList"

                rateDGV.Visible = True

                lblRateABC.Visible = False
                txtRateABC.Visible = False


                ' Lines the panel's right edge up with the rate textbox's right edge. A textbox at
                ' Left 500 with Width 80 and a 300-wide panel gives Left = 500 - 220 = 280, so the
                ' right edge is at 580.
                panelRateABC.Left = txtItemRate.Left - (panelRateABC.Width - txtItemRate.Width)
                ' The panel would normally sit just under the rate textbox, at panelItemDetail.Top
                ' plus the textbox's Top and Height. If that would push its bottom past the form
                ' height, it is pinned 50 pixels up from the bottom instead. With a form Height of
                ' 700, a panel Height of 200 and a computed spot of 560, 560 > 500, so Top = 450.
                If panelItemDetail.Top + txtItemRate.Top + txtItemRate.Height > Me.Height - panelRateABC.Height Then
                    panelRateABC.Top = Me.Height - panelRateABC.Height - 50
                Else
                    panelRateABC.Top = panelItemDetail.Top + txtItemRate.Top + txtItemRate.Height
                End If

                panelShadow.Visible = True
                panelShadow.Width = panelRateABC.Width
                panelShadow.Height = panelRateABC.Height
                panelShadow.Left = panelRateABC.Left + 10
                panelShadow.Top = panelRateABC.Top + 10
                panelRateABC.Visible = True
                ' The shadow is raised first and the panel second, so the shadow ends up above the
                ' other controls but still below the panel.
                panelShadow.BringToFront()
                panelRateABC.BringToFront()


            Case "purOrder"

                panelShadow.Visible = True
                panelShadow.Width = panelPurOrder.Width
                panelShadow.Height = panelPurOrder.Height
                panelShadow.Left = panelPurOrder.Left + 10
                panelShadow.Top = panelPurOrder.Top + 10
                panelPurOrder.Visible = True
                panelPurOrder.BringToFront()

            Case "Search"

                panelShadow.Visible = True
                panelShadow.Width = panelSearch.Width
                panelShadow.Height = panelSearch.Height
                panelShadow.Left = panelSearch.Left + 10
                panelShadow.Top = panelSearch.Top + 10
                panelSearch.Visible = True
                panelSearch.BringToFront()
            ' Uses the same right-edge alignment under the rate textbox as rateABCList, but with
            ' no check against the form's bottom edge. The NetRate and expensesItemWise cases
            ' follow the same pattern.
            Case "rateConvert"

                panelRateConvert.Left = txtItemRate.Left - (panelRateConvert.Width - txtItemRate.Width)
                panelRateConvert.Top = panelItemDetail.Top + txtItemRate.Top + txtItemRate.Height
                panelShadow.Visible = True
                panelShadow.Width = panelRateConvert.Width
                panelShadow.Height = panelRateConvert.Height
                panelShadow.Left = panelRateConvert.Left + 10
                panelShadow.Top = panelRateConvert.Top + 10
                panelRateConvert.Visible = True
                panelRateConvert.BringToFront()

            Case "NetRate"
                panelNetRate.Left = txtItemRate.Left - (panelNetRate.Width - txtItemRate.Width)
                panelNetRate.Top = panelItemDetail.Top + txtItemRate.Top + txtItemRate.Height
                panelShadow.Visible = True
                panelShadow.Width = panelNetRate.Width
                panelShadow.Height = panelNetRate.Height
                panelShadow.Left = panelNetRate.Left + 10
                panelShadow.Top = panelNetRate.Top + 10
                panelNetRate.Visible = True
                panelNetRate.BringToFront()
            Case "importexport"
                panelShadow.Visible = True
                panelShadow.Width = panelImportExport.Width
                panelShadow.Height = panelImportExport.Height
                panelShadow.Left = panelImportExport.Left + 10
                panelShadow.Top = panelImportExport.Top + 10
                panelImportExport.Visible = True
                panelImportExport.BringToFront()
                ' Focus depends on the transaction mode: "new" focuses the import button, and any
                ' other mode focuses the export button.
                If MyCheckTransaction = "new" Then
                    btnImportTran.Focus()
                Else
                    btnExportTran.Focus()
                End If

            Case "expensesItemWise"
                panelExpensesItemWise.Left = txtItemRate.Left - (panelExpensesItemWise.Width - txtItemRate.Width)
                panelExpensesItemWise.Top = panelItemDetail.Top + txtItemRate.Top + txtItemRate.Height
                panelShadow.Visible = True
                panelShadow.Width = panelExpensesItemWise.Width
                panelShadow.Height = panelExpensesItemWise.Height
                panelShadow.Left = panelExpensesItemWise.Left + 10
                panelShadow.Top = panelExpensesItemWise.Top + 10
                panelExpensesItemWise.Visible = True
                panelExpensesItemWise.BringToFront()
            Case "weldalio"

                panelShadow.Visible = True
                panelShadow.Width = panelWeldaLio.Width
                panelShadow.Height = panelWeldaLio.Height
                panelShadow.Left = panelWeldaLio.Left + 10
                panelShadow.Top = panelWeldaLio.Top + 10
                panelWeldaLio.Visible = True
                panelWeldaLio.BringToFront()
            ' Each call builds a fresh ScanQrControl, stores it in MyQrScanner and adds it to the
            ' form's Controls. The search textbox gets focus once the control is shown. The shadow
            ' is sized last, from the control's size and position as they stand after it is added.
            Case "qrscan"
                MyQrScanner = New ScanQrControl
                Me.Controls.Add(MyQrScanner)
                MyQrScanner.Show()
                MyQrScanner.Visible = True
                MyQrScanner.BringToFront()

                MyQrScanner.TxtSearchQr.Focus()
                panelShadow.Visible = True
                panelShadow.Width = MyQrScanner.Width
                panelShadow.Height = MyQrScanner.Height
                panelShadow.Left = MyQrScanner.Left + 10
                panelShadow.Top = MyQrScanner.Top + 10


        End Select

    End Sub

#End Region

    ''' <summary>
    ''' Closes the shadow form before showing it again, so each call starts from a fresh show.
    ''' ShadoAlign then lines the shadow up with pleasewaitform. The messages go into the two labels
    ''' after the alignment. Each Refresh repaints at once, so the text appears even if the UI
    ''' thread stays busy right after this returns.
    ''' </summary>
    Sub PleaseRelaxForm_Show(msg1 As String, msg2 As String)


        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()
        pleasewaitform.lblMsg1.Text = msg1
        pleasewaitform.lblMsg2.Text = msg2
        pleasewaitform.Refresh()
    End Sub

    ''' <summary>
    ''' Closes the shadow first and then the wait form, and is meant to follow PleaseRelaxForm_Show.
    ''' </summary>
    Sub PleaseRelaxForm_Close()
        WaitShadow.Close()
        pleasewaitform.Close()
    End Sub

End Class
