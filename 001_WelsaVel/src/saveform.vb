' Yes/No confirmation dialog that commits or abandons an operation prepared on another form. A
' caller sets meLoadAs, or newcompanyform.CheckComp for company work, before showing it. On Yes
' the matching form's own save routine runs, and then the edit and list forms are closed or reset.
' On No the operation is dropped and control goes back to the editor or to a fresh list. Both
' paths reopen lists through mainform's menu click handlers.
Imports VB = Microsoft.VisualBasic
Friend Class saveform

    ''' <summary>
    ''' Selects the branch in both button handlers. Only the values "ledger_add", "ledger_edit",
    ''' "ledger_del", "itemadd", "itemedit" and "itemdel" are acted on, and any other value leaves
    ''' the buttons doing nothing beyond closing the dialog.
    ''' </summary>
    Public meLoadAs As String

    Private Sub saveb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles saveb.Click
        ' This branch is chosen by newcompanyform.CheckComp rather than meLoadAs, so it is tested
        ' independently of the branches below.
        If newcompanyform.CheckComp = "new" Or newcompanyform.CheckComp = "edit" Or newcompanyform.CheckComp = "directAdd" Then
            newcompanyform.compaddedit()
            Me.Close()
            newcompanyform.Close()
            ShadowForm.Close()
            IndexUpdateForm.Show()
            ' Only the structure pass is requested; accounts and inventory updates are switched
            ' off. IndexUpdateForm stays visible for the duration of the update.
            WavesSelfDoctor.Updation_All_Accounting_Functions(New WavesSelfDoctor.UpdationClass With {.DoStructure = True, .DoAccounts = False, .DoInventory = False, .DoWithoutServer = False})
            IndexUpdateForm.Close()
            companyform.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(companyform)
            companyform.Enabled = True
            companyform.DGV.Focus()
        End If
        ' The ledger editor stays open after an add, with its fields cleared so another ledger can
        ' be entered straight away.
        If Me.meLoadAs = "ledger_add" Then
            addledgerform.ledadd()
            addledgerform.txtLName.Text = "" 'blank
            addledgerform.txtAdd1.Text = "" 'blank
            addledgerform.txtAdd2.Text = "" 'blank
            addledgerform.txtCity.Text = "" 'blank
            addledgerform.txtPhOff1.Text = "" 'blank
            addledgerform.txtPhOff2.Text = "" 'blank
            addledgerform.txtPhMo.Text = "" 'blank
            addledgerform.TxtPhWhatsApp.Text = "" 'blank
            addledgerform.txtOpening.Text = "" 'blank
            ' Sets addans to "Yes" after a completed add.
            addledgerform.addans = "Yes"
            Me.Close()
            ' Re-enables addledgerform and returns focus to the ledger name field.
            addledgerform.Enabled = True
            addledgerform.Activate()
            addledgerform.txtLName.Focus()
        End If

        If Me.meLoadAs = "ledger_edit" Then
            addledgerform.ledupdate()
            Me.Close()
            addledgerform.Close()
            ledgerform.Close()
            ' Calling the menu handler directly reopens the ledger list, so it reflects the
            ' change.
            mainform.lededit_Click(Nothing, New System.EventArgs())
        End If
        If Me.meLoadAs = "ledger_del" Then
            addledgerform.delledger()
            Me.Close()
            addledgerform.Close()
            ledgerform.Close()
            mainform.leddel_Click(Nothing, New System.EventArgs())
        End If
        ' As with ledgers, an item add keeps the editor open and focuses txtContinue for the next
        ' entry.
        If Me.meLoadAs = "itemadd" Then
            itemeditform.itemaddd()
            Me.Close()
            itemeditform.Enabled = True
            itemeditform.Activate()
            itemeditform.txtContinue.Focus()
        End If
        If Me.meLoadAs = "itemedit" Then
            itemeditform.itemupdate()
            itemeditform.txtContinue.Text = ""
            itemeditform.txtCode.Text = ""
            itemeditform.txtBarcode.Text = ""
            itemeditform.txtItemName.Text = ""
            itemeditform.txtPacking.Text = ""
            itemeditform.txtUnit.Text = ""
            itemeditform.txtDecimal.Text = ""
            itemeditform.txtSmsCode.Text = ""
            itemeditform.txtMin.Text = ""

            Me.Close()
            itemeditform.Close()
            ' The item list form is addressed through ifIndex, so that index must still point at
            ' the list that opened this editor.
            newItemListForm(ifIndex).Close()
            mainform.itemedit_Click(Nothing, New System.EventArgs())
        End If
        If Me.meLoadAs = "itemdel" Then
            itemeditform.itemdelete()
            itemeditform.txtContinue.Text = ""
            itemeditform.txtCode.Text = ""
            itemeditform.txtBarcode.Text = ""
            itemeditform.txtItemName.Text = ""
            itemeditform.txtPacking.Text = ""
            itemeditform.txtUnit.Text = ""
            itemeditform.txtDecimal.Text = ""
            itemeditform.txtSmsCode.Text = ""
            itemeditform.txtMin.Text = ""

            Me.Close()
            itemeditform.Close()
            newItemListForm(ifIndex).Close()
            mainform.itemdelete_Click(Nothing, New System.EventArgs())
        End If
    End Sub

    Private Sub cancelb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cancelb.Click

        Me.Close()
        ' The checks below still read meLoadAs after Me.Close().
        If Me.meLoadAs = "ledger_add" Then
            addledgerform.Enabled = True
            addledgerform.Activate()
            addledgerform.txtLName.Focus()
        End If
        If Me.meLoadAs = "ledger_edit" Then
            addledgerform.Close()
            ledgerform.Close()
            mainform.lededit_Click(Nothing, New System.EventArgs())
        End If
        If Me.meLoadAs = "ledger_del" Then
            addledgerform.Close()
            ledgerform.Close()
            mainform.leddel_Click(Nothing, New System.EventArgs())
        End If
        ' Unlike Yes, declining an add closes the editor and restarts the add through mainform.
        If Me.meLoadAs = "itemadd" Then
            itemeditform.Close()
            newItemListForm(ifIndex).Close()
            mainform.itemadd_Click(Nothing, New System.EventArgs())
        End If

        If Me.meLoadAs = "itemedit" Then
            itemeditform.Close()
            ShadowForm.Close()
            newItemListForm(ifIndex).Close()
            mainform.itemedit_Click(Nothing, New System.EventArgs())
        End If
        If Me.meLoadAs = "itemdel" Then
            itemeditform.Close()
            ShadowForm.Close()
            newItemListForm(ifIndex).Close()
            mainform.itemdelete_Click(Nothing, New System.EventArgs())
        End If

    End Sub

    Private Sub saveform_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.saveb.Text = "Yes"
        Me.cancelb.Text = "No"
        Me.Width = 199
        Me.Height = 106
        ' Centres the dialog on MainWidth by MainHeight. With MainWidth 1024, (1024-199)/2 =
        ' 412.5, which CInt rounds to the even value 412.
        Me.Left = CInt((MainWidth - Me.Width) / 2)
        Me.Top = (MainHeight - Me.Height) / 2
        ' Gives No the first tab position, so it is the first control in tab order.
        Me.cancelb.TabIndex = 0
    End Sub
End Class
