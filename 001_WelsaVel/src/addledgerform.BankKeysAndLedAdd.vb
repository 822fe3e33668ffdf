' Manages keyboard navigation through the bank fields, closes this ledger form back to whichever
' screen opened it, and saves a new ledger. Enter or code 24 moves focus along the bank fields in
' order. Space in an empty bank-name or branch box opens a selection list over a shadow form and
' disables this form until the list returns focus. ledadd picks the next ledger ID, fills a
' LedgerClass from the form and passes it to LedgerCreate. It then sets myDataChange, which
' ExitFromMe reads to decide whether the calling list must be reloaded.
Imports System.ComponentModel
Imports System.Data.OleDb

Partial Friend Class addledgerform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The list only opens when the box is empty, so Space inside an existing name is still typed
    ''' normally.
    ''' </summary>
    Private Sub txtBankN_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBankN.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            TxtBankAccountNo.Focus()
        ElseIf KeyAscii = 32 And txtBankN.Text.Trim.Length = 0 Then
            ' This form stays disabled while the list is open; the opened list is told where to
            ' return focus through meFocusTo.
            Me.Enabled = False
            ' sltIndex is shared and only counts up here, so each opened list gets its own slot in
            ' newSelectionListForm.
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "bankn"
            ' The list shows bankb alongside bankn, so a branch can be seen while picking the
            ' bank.
            newSelectionListForm(sltIndex).myExtraFieldName = "bankb"
            newSelectionListForm(sltIndex).myTableName = "ledgername"
            ' Grouping on the field makes repeated bank names across ledgers appear once in the
            ' list.
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = TxtBankAccountNo
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT BANK"
            ' IndexShadow is advanced in step with sltIndex so that each selection list gets its
            ' own backdrop, sized to the list by ShadoAlign.
            IndexShadow += 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            ' Marking the key handled stops the Space from being written into the empty box after
            ' the list opens.
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub TxtBankAccountNo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtBankAccountNo.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            TxtBankIFSC.Focus()
        End If
    End Sub
    Private Sub TxtBankIFSC_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtBankIFSC.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtBankB.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the bank-name box, but it lists only the branch field and returns focus to
    ''' the UPI box afterwards.
    ''' </summary>
    Private Sub txtBankB_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBankB.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            TxtBankUPI.Focus()
        ElseIf KeyAscii = 32 And txtBankB.Text.Trim.Length = 0 Then
            Me.Enabled = False
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "bankb"
            newSelectionListForm(sltIndex).myExtraFieldName = ""
            newSelectionListForm(sltIndex).myTableName = "ledgername"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = TxtBankUPI
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT BRANCH"
            IndexShadow += 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub TxtBankUPI_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtBankUPI.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            TxtBankChequeSer.Focus()
        End If
    End Sub
    Private Sub TxtBankChequeSer_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtBankChequeSer.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            TxtBankChequeSer.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Closes this form and restores the screen named by meLoadAs, reloading ledger data first when
    ''' myDataChange is "yes". The order of the branches matters: the check for lastkeycode 113
    ''' together with AllLedgerFormNew must come before the plain 113 check, or that case would be
    ''' sent to newLedgerForm instead.
    ''' </summary>
    Public Sub ExitFromMe()
        ' NameKey is set to 27 on every path, before any branch is chosen.
        NameKey = 27
        If lastkeycode = 113 And meLoadAs = "AllLedgerFormNew" Then ' alt + Q
            Me.Close()
            ShadowForm1.Close()
            If myDataChange = "yes" Then
                ' dataTable_Ledgers reloads the shared ledger data before updateAlllist rebuilds
                ' the caller's grid from it.
                dataTable_Ledgers()
                newAllLedgerForm(alIndex).updateAlllist()
            End If
            newAllLedgerForm(alIndex).Enabled = True
            newAllLedgerForm(alIndex).DGV.Focus()
        ElseIf lastkeycode = 113 Then ' alt + Q
            Me.Close()
            ShadowForm1.Close()
            newLedgerForm(ledIndex).Enabled = True
            If myDataChange = "yes" Then
                dataTable_Ledgers()
                ' After reloading, the caller re-seeks to MyLedgerId (set by ledadd) and clears
                ' its search label, so its grid lands on the saved ledger.
                newLedgerForm(ledIndex).saveformload(meReal)
                newLedgerForm(ledIndex).DGV_DirectSeek(MyLedgerId, "id")
                newLedgerForm(ledIndex).lblSearch.Text = ""
            End If
            newLedgerForm(ledIndex).DGV.Focus()
        ElseIf lastkeycode = 114 Then ' alt + R
            Me.Close()
            ShadowForm1.Close()
            newLedgerForm(ledIndex).Enabled = True
            If myDataChange = "yes" Then
                dataTable_Ledgers()
                newLedgerForm(ledIndex).saveformload(meReal)
                newLedgerForm(ledIndex).DGV_DirectSeek(MyLedgerId, "id")
                newLedgerForm(ledIndex).lblSearch.Text = ""
            End If
            newLedgerForm(ledIndex).DGV.Focus()
        ElseIf (meLoadAs = "edit") Then
            Me.Close()
            ShadowForm1.Close()
            newLedgerForm(ledIndex).Enabled = True
            If myDataChange = "yes" Then
                dataTable_Ledgers()
                newLedgerForm(ledIndex).saveformload(meReal)
                newLedgerForm(ledIndex).DGV_DirectSeek(MyLedgerId, "id")
                newLedgerForm(ledIndex).lblSearch.Text = ""
            End If
            newLedgerForm(ledIndex).DGV.Focus()
        ElseIf (meLoadAs = "add") Then
            If myDataChange = "yes" Then
                dataTable_Ledgers()
            End If
            ShadowForm1.Close()
            Me.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        ElseIf (meLoadAs = "salesman_Add") Or (meLoadAs = "salesman_Edit") Then
            If myDataChange = "yes" Then
                dataTable_Ledgers()
            End If
            Me.Close()
            ShadowForm1.Close()
            ' The salesman list is reloaded and searched regardless of myDataChange; only
            ' dataTable_Ledgers depends on it.
            SalesManForm.Load_SalesMan()
            SalesManForm.DirectSerch()
            SalesManForm.Enabled = True
            SalesManForm.DGV.Focus()
        ElseIf (meLoadAs = "AllLedgerFormNew") Then
            Me.Close()
            ShadowForm1.Close()
            newAllLedgerForm(alIndex).Enabled = True
            newAllLedgerForm(alIndex).DGV.Focus()
        ElseIf (meLoadAs = "ledgeropeningbalanceform") Then
            Me.Close()
            ShadowForm1.Close()
            ledgeropeningbalanceform.Enabled = True
            ledgeropeningbalanceform.DGV.Focus()
        ElseIf (meLoadAs = modifyTransactionform.Name) Then
            Me.Close()
            ShadowForm1.Close()
            modTranForm(mTFind).Enabled = True
            modTranForm(mTFind).DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Builds and saves a new ledger from the form fields. With no account group the method returns
    ''' before touching the database. The connection is used only to choose the ID and is closed
    ''' before LedgerCreate runs.
    ''' </summary>
    Public Sub ledadd()
        If txtAcGroup.Text = "" Then
            Exit Sub
        End If
        Dim CmDatabase As New OleDb.OleDbConnection
        Try
            ' The flag is raised before the connection is opened, so it stays "Yes" even if a
            ' later step fails.
            anychangeindata = "Yes"
            CmDatabase.ConnectionString = connectionString
            CmDatabase.Open()
            Dim MyId As String = String.Empty
            Dim MyRef As String = "O"
            Dim myhashid As String = String.Empty
            Dim query As String = String.Empty
            ' On the server path the ID is read with a SQL cast and max; on the other path it is
            ' read with Val sorting and TOP 1. Both aim to return the largest numeric ID.
            If DataFrom = "server" Then
                query = "SELECT max(cast(iD as int)) AS ID FROM ledgername "
            Else
                query = "SELECT TOP 1 ID FROM ledgername ORDER BY val(ID) DESC"
            End If
            Dim cmdlast As New OleDb.OleDbDataAdapter(query, CmDatabase)
            Dim ds As New DataSet
            cmdlast.Fill(ds, "ledgername_Table")
            ' Example: a largest ID of 3050 gives MyId "3051" and myhashid equal to the trimmed
            ' MyOrdno followed by "3051". An aggregate max query always returns one row, so on the
            ' server path an empty table gives a null, Val yields 0 and MyId becomes "1". The
            ' "3001" default is reached only when the TOP 1 query returns no rows.
            If ds.Tables(0).Rows.Count > 0 Then
                MyId = ds.Tables("ledgername_Table").Rows(0).Item("ID").ToString
                MyId = CStr(Val(MyId) + 1)
                myhashid = Trim(MyOrdno) & MyId
            Else
                MyId = "3001"
                myhashid = Trim(MyOrdno) & MyId
            End If
            'Update Slipno with Codep
            Try
                ' Rows with codep '0' are filtered out, so this block only acts when a pending
                ' value has been stored in slipno row 1.
                query = "select codep from slipno where srno=1 and codep<>'0' "
                Dim cmdCodep As New OleDb.OleDbDataAdapter(query, CmDatabase)
                ds = New DataSet
                cmdCodep.Fill(ds, "slipno")
                If ds.Tables("slipno").Rows.Count > 0 Then
                    ' Only a stored codep above 2000 replaces the computed ID. For example, codep
                    ' 2500 gives MyId "2501". Either way codep is reset to "0", so a stored value
                    ' is used once.
                    If Val(ds.Tables("slipno").Rows(0).Item("codep") & String.Empty) > 2000 Then ' Updating Codep on the Basis of Ledger ID More than 2000
                        MyId = CStr(Val(ds.Tables("slipno").Rows(0).Item("codep") & String.Empty) + 1)
                        myhashid = Trim(MyOrdno) & MyId
                        Dim cmdupdate As New OleDb.OleDbCommand
                        cmdupdate.Connection = CmDatabase
                        cmdupdate.CommandText = "update slipno set codep=? where srno=1 "
                        cmdupdate.Parameters.AddWithValue("@a", "0")
                        cmdupdate.ExecuteNonQuery()
                    Else
                        Dim cmdupdate As New OleDb.OleDbCommand
                        cmdupdate.Connection = CmDatabase
                        cmdupdate.CommandText = "update slipno set codep=? where srno=1 "
                        cmdupdate.Parameters.AddWithValue("@a", "0")
                        cmdupdate.ExecuteNonQuery()
                    End If
                End If
            Catch ex As Exception

            End Try
            CmDatabase.Close()
            ' An empty opening type defaults to "Dr" before it is copied into both Optype and
            ' Baltype.
            If txtOpType.Text = "" Then
                txtOpType.Text = "Dr"
            End If
            ' "Bill By Bill" maps to B, "FIFO" to F, and any other method, including an empty one,
            ' to O.
            MyRef = IIf(txtMethod.Text = "Bill By Bill", "B", IIf(txtMethod.Text = "FIFO", "F", "O"))
            ' The seven day boxes are joined Monday to Sunday with commas and stored in Rate, so
            ' empty days still keep their comma positions.
            Dim MToday As String = txtMonDay.Text & "," & txtTueDay.Text & "," & txtWedDay.Text & "," & txtThuDay.Text & "," & txtFriDay.Text & "," & txtSatDay.Text & "," & txtSunDay.Text
            ' These module-level values may never have been set. Turning Nothing into an empty
            ' string keeps the ledger fields non-null, and keeps the later MyImagePath.Length
            ' check from failing.
            If MyImagePath = Nothing Then
                MyImagePath = String.Empty
            End If
            If myMr = Nothing Then
                myMr = String.Empty
            End If
            If myArea = Nothing Then
                myArea = String.Empty
            End If
            If myRout = Nothing Then
                myRout = String.Empty
            End If
            If myStore = Nothing Then
                myStore = String.Empty
            End If
            ' MyLedgerId is kept so ExitFromMe can seek the caller's grid to the new row.
            MyLedgerId = MyId
            Dim Ld As New LedgerClass
            Ld.Ordno = MyOrdno
            Ld.ID = MyId
            Ld.Ordnoid = myhashid
            Ld.Scode = txtLcode.Text
            Ld.Lname = txtLName.Text
            ' Mailnam joins name, city, mobile, contact name, code and GSTIN, passes the result
            ' through ReplaceSpecialCharWithBlank, then strips every space to form one lookup key.
            Ld.Mailnam = Replace(ReplaceSpecialCharWithBlank(txtLName.Text + txtCity.Text + txtPhMo.Text + txtConName.Text + txtLcode.Text + txtGstin.Text), " ", "")
            Ld.Ref = MyRef
            Ld.Address.Add1 = txtAdd1.Text
            Ld.Address.Add2 = txtAdd2.Text
            Ld.Address.City = txtCity.Text
            Ld.Address.Pincode = txtPinCode.Text
            Ld.Address.State = txtState.Text
            Ld.Address.Country = txtCountry.Text
            Ld.Phone.Office1 = txtPhOff1.Text
            Ld.Phone.Office2 = txtPhOff2.Text
            Ld.Phone.Mobile = txtPhMo.Text
            Ld.Phone.Whatsapp = TxtPhWhatsApp.Text
            Ld.Email = txtEmail.Text
            Ld.Web = txtWeb.Text
            Ld.Confir = txtConName.Text
            Ld.Desi = txtDesig.Text
            Ld.LedRegNos.Gsthead = txtGSTHead.Text
            Ld.LedRegNos.Gstno = txtGstin.Text
            Ld.LedRegNos.Gsttype = txtGstType.Text
            Ld.LedRegNos.Sthed = txtVatHead.Text
            Ld.LedRegNos.Stno = txtVatNo.Text
            Ld.LedRegNos.Csthed = txtLstHed.Text
            Ld.LedRegNos.Cstno = txtLstNo.Text
            Ld.LedRegNos.Dlhed = txtRegHed.Text
            Ld.LedRegNos.Dlno = txtRegNo.Text
            Ld.LedBalances.Optype = txtOpType.Text
            Ld.LedBalances.Opening = txtOpening.Text
            ' A new ledger starts with no movement, so debit and credit are zero and the balance
            ' equals the opening amount with the same Dr/Cr type.
            Ld.LedBalances.Debit = "0.00"
            Ld.LedBalances.Credit = "0.00"
            Ld.LedBalances.Balance = txtOpening.Text
            Ld.LedBalances.Baltype = txtOpType.Text
            Ld.Group = UCase(txtGroup.Text)
            Ld.Image = MyImagePath
            Ld.BankDetails.Bankn = txtBankN.Text
            Ld.BankDetails.BankAcc = TxtBankAccountNo.Text
            Ld.BankDetails.BankIFSC = TxtBankIFSC.Text
            Ld.BankDetails.Bankb = txtBankB.Text
            Ld.BankDetails.BankUpi = TxtBankUPI.Text
            Ld.BankDetails.BankChqSer = TxtBankChequeSer.Text
            Ld.Trans = txtTransport.Text
            Ld.Type = txtLedgerType.Text
            Ld.Price = txtRate.Text
            Ld.Duedays = txtCreditDays.Text
            Ld.Tax = txtIntrest.Text
            ' Val turns non-numeric or empty text into 0 for these limit fields instead of raising
            ' an error.
            Ld.Limit = Val(txtLimitAmt.Text)
            Ld.No1 = Val(txtLimitBills.Text)
            Ld.No2 = Val(txtLimitDays.Text)
            Ld.No3 = Val(txtHikeRate.Text)
            Ld.Con = txtCondition.Text
            Ld.Status = txtStatus.Text
            Ld.Rate = MToday
            Ld.Form = txtFormat.Text & cmbFormat.Text
            Ld.Addis = Val(txtBdis1.Text)
            Ld.Bddis = Val(txtBdis2.Text)
            Ld.Disc1 = Val(txtIdis1.Text)
            Ld.Disc2 = Val(txtIdis2.Text)
            Ld.Misc = txtHideLedger.Text
            Ld.Mr = myMr
            Ld.Area = myArea
            Ld.Rout = myRout
            Ld.Dsm = myStore
            Ld.GAcc = myGroupOfAccount & String.Empty
            Ld.Reasion = txtNote.Text
            Ld.Sendsms = txtSendSMS.Text
            Ld.Phone.Mob2 = txtMob2.Text
            Ld.Phone.Mob3 = txtMob3.Text
            Ld.Phone.Mob4 = txtMob4.Text
            Ld.Phone.Email2 = txtEmail2.Text
            Ld.Phone.Email3 = txtEmail3.Text
            Ld.Phone.Email4 = txtEmail4.Text
            Ld.Exinfo1 = txtExRem1.Text
            Ld.Exinfo2 = txtExRem2.Text
            Ld.Exinfo3 = txtExRem3.Text
            Ld.Exinfo4 = txtExRem4.Text
            Ld.Exinfo5 = txtExRem5.Text
            Ld.Exinfo6 = txtExRem6.Text
            Ld.Exinfo7 = txtExRem7.Text
            Ld.Exinfo8 = txtExRem8.Text
            Ld.Exinfo9 = txtExRem9.Text
            Ld.Exinfo10 = TxtOthersTCS.Text
            Ld.OthersTcsLedId = MyPartyOthers_Tcs_LedgerId
            Ld.OthersTcsPer = Val(TxtOtherTcsPer.Text)
            Ld.Ceby = EncryptDecrypt.EncryptData(currentuserNAME)
            ' The creation time is formatted as dd-MM-yyyy HH:mm:ss before encryption. The
            ' modified-by and modified-date fields store an encrypted empty string.
            Ld.Cedt = EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
            Ld.Cmby = EncryptDecrypt.EncryptData(String.Empty)
            Ld.Cmdt = EncryptDecrypt.EncryptData(String.Empty)
            Ld.Edt = Now.Date
            ' New rows are marked "N" in Syncs.
            Ld.Syncs = "N"
            LedgerCreate(New List(Of ledgermodule.LedgerClass) From {Ld})
            ' Setting this lets ExitFromMe know it must reload the ledger data and refresh the
            ' caller.
            myDataChange = "yes"
            ' The new name is placed in the caller's search label so its list can seek to it after
            ' returning.
            If lastkeycode = 113 AndAlso meLoadAs = AllLedgerFormNew.Name Then
                newAllLedgerForm(alIndex).lblSearch.Text = txtLName.Text
            ElseIf lastkeycode = 113 Then
                newLedgerForm(ledIndex).lblSearch.Text = txtLName.Text
            End If
            If (meLoadAs = "salesman_Add") Or (meLoadAs = "salesman_Edit") Then
                SalesManForm.lblSearch.Text = txtLName.Text
            End If
            'Image Upload to server
            If (setupmodule.Setting.ImageCategarytoServer = "Y") And (MyImagePath.Length > 0) Then
                pleasewaitform.lblMsg1.Text = "Uploading Image"
                pleasewaitform.lblMsg2.Text = "to Server"
                WaitShadow.Close()
                WaitShadow.Show()
                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.Refresh()
                WaitShadow.Refresh()
                Me.Refresh()
                ' RunWorkerAsync returns at once, so the wait form and its shadow are closed as
                ' soon as the upload has started, and the upload continues in
                ' BgImageUpload_DoWork.
                Dim bg As New System.ComponentModel.BackgroundWorker With {
                    .WorkerReportsProgress = True
                }
                AddHandler bg.DoWork, AddressOf BgImageUpload_DoWork
                bg.RunWorkerAsync()
                pleasewaitform.Close()
                WaitShadow.Close()
            End If
        Catch ex As Exception
            CmDatabase.Close()
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
