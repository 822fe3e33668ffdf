' Handles keys pressed in the complaint grid, with every key first passed to JetLoad_KeyDown
' before the form's own handling. Escape closes the list back to the main form, and Delete raises
' a delete-confirmation shadow. F2, F3 and F7 open ComplainForm over a ShadowForm1 backdrop in
' "new", "modify" or "asign" mode, and this form stays disabled while it is open. F5 through F10
' change the shared filter and sort fields (myIndexOn, pend, myVoucher, myCodep) and then rebuild
' the grid through Load_Customers, which reads those fields.
Imports System.Data.SqlClient
Partial Public Class ComplainListForm
    Inherits System.Windows.Forms.Form

#Region "Defining Variables"

#End Region
#Region "keydowns"
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        JetLoad_KeyDown(e.KeyCode, sender, Me)
        If e.KeyCode = Keys.Escape Then
            ' Escape only acts when the list was opened from mainform; the main form is re-enabled
            ' and its first button refocused so keyboard control returns there.
            If meLoadFrom = "mainform" Then
                Me.Close()
                mainform.Enabled = True
                loadframe()
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If
        ElseIf e.KeyCode = Keys.Delete Then
            ' The delete itself is not done here: myDelTask records what the confirmation panel
            ' should delete. The grid and footer are disabled so no other key acts while the panel
            ' is up, and focus starts on the No button.
            myDelTask = "customer"
            DGV.Enabled = False
            panelFooter.Enabled = False
            Shadow("delete")
            btnDeleteNo.Focus()
            Label3.Text = "Delete Customer"
        ElseIf e.KeyCode = Keys.F3 Or (meLoadFrom = "mainform" And e.KeyCode = Keys.Enter) Then
            Try
                ' If anything below throws, such as when there is no current row, the catch
                ' re-enables this form so it is not left locked.
                Me.Enabled = False
                ShadowForm1.Close()
                ShadowForm1.Show()
                ComplainForm.meLoadAs = "modify"
                ComplainForm.mySno = DGV.Item("sno", DGV.CurrentRow.Index).Value
                ComplainForm.myLedgerCode = DGV.Item("id", DGV.CurrentRow.Index).Value
                ' The grid's sno value is concatenated unquoted into the DataTable filter. When
                ' several rows match, the loop leaves the last one in ComplainForm.myDr.
                Dim myRow() As DataRow = myDt.Select("sno=" & DGV.Item("sno", DGV.CurrentRow.Index).Value)
                For Each dr In myRow
                    ComplainForm.myDr = dr
                Next
                ShadowForm1.ShadoAlign(ComplainForm)
                ComplainForm.Load_CustomerInfo()
                ComplainForm.txtCname.Focus()

            Catch ex As Exception
                Me.Enabled = True
            End Try
            e.Handled = True
        ElseIf meLoadFrom = "rentForm" And e.KeyCode = Keys.Enter Then
        End If
        ' This second If chain is tested after the first one; the keys it handles don't overlap
        ' with the first, so at most one branch of each acts.
        If e.KeyCode = Keys.F2 Then
            Me.Enabled = False
            ShadowForm1.Close()
            ShadowForm1.Show()
            ComplainForm.meLoadAs = "new"
            ShadowForm1.ShadoAlign(ComplainForm)
            ComplainForm.txtCname.Focus()

        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 cycles the search index C → N → T → M → A → C, and any unknown value restarts at
            ' C. Each branch writes the next code to user setting "mf1" and reads it back. It then
            ' rebuilds myIndexOn from the value read back, reloads the grid, and bolds the
            ' matching header label.
            If UserSettingModule.uset_ComplainIndex = "A" Then
                Label4.Text = "        Find ID   :<"
                UserSettingModule.UpdateUserSetting(usid, "mf1", 11, 1, "C")
                UserSettingModule.GetUserSetting(usid)
                ' Maps the stored code to a column: C→sno, N→ledname, T→ledcity, M→ledmobile,
                ' A→ledname, and anything else→sno. For example, after writing "C" this yields
                ' "sno".
                myIndexOn = IIf(UserSettingModule.uset_ComplainIndex = "C", "sno", IIf(UserSettingModule.uset_ComplainIndex = "N", "ledname", IIf(UserSettingModule.uset_ComplainIndex = "T", "ledcity", IIf(UserSettingModule.uset_ComplainIndex = "T", "city", IIf(UserSettingModule.uset_ComplainIndex = "M", "ledmobile", IIf(UserSettingModule.uset_ComplainIndex = "A", "ledname", "sno"))))))
                Load_Customers()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblMoile.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblComplain.Font = New Font("Courier New", 16, FontStyle.Regular)

            ElseIf UserSettingModule.uset_ComplainIndex = "C" Then
                Label4.Text = "        Find Name :<"
                UserSettingModule.UpdateUserSetting(usid, "mf1", 11, 1, "N")
                UserSettingModule.GetUserSetting(usid)
                myIndexOn = IIf(UserSettingModule.uset_ComplainIndex = "C", "sno", IIf(UserSettingModule.uset_ComplainIndex = "N", "ledname", IIf(UserSettingModule.uset_ComplainIndex = "T", "ledcity", IIf(UserSettingModule.uset_ComplainIndex = "T", "city", IIf(UserSettingModule.uset_ComplainIndex = "M", "ledmobile", IIf(UserSettingModule.uset_ComplainIndex = "A", "ledname", "sno"))))))
                Load_Customers()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblName.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblMoile.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblComplain.Font = New Font("Courier New", 16, FontStyle.Regular)
            ElseIf UserSettingModule.uset_ComplainIndex = "N" Then
                Label4.Text = "        Find City :<"
                UserSettingModule.UpdateUserSetting(usid, "mf1", 11, 1, "T")
                UserSettingModule.GetUserSetting(usid)
                myIndexOn = IIf(UserSettingModule.uset_ComplainIndex = "C", "sno", IIf(UserSettingModule.uset_ComplainIndex = "N", "ledname", IIf(UserSettingModule.uset_ComplainIndex = "T", "ledcity", IIf(UserSettingModule.uset_ComplainIndex = "T", "city", IIf(UserSettingModule.uset_ComplainIndex = "M", "ledmobile", IIf(UserSettingModule.uset_ComplainIndex = "A", "ledname", "sno"))))))
                Load_Customers()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblMoile.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblComplain.Font = New Font("Courier New", 16, FontStyle.Regular)
            ElseIf UserSettingModule.uset_ComplainIndex = "T" Then
                Label4.Text = "      Find Mobile :<"
                UserSettingModule.UpdateUserSetting(usid, "mf1", 11, 1, "M")
                UserSettingModule.GetUserSetting(usid)
                myIndexOn = IIf(UserSettingModule.uset_ComplainIndex = "C", "sno", IIf(UserSettingModule.uset_ComplainIndex = "N", "ledname", IIf(UserSettingModule.uset_ComplainIndex = "T", "ledcity", IIf(UserSettingModule.uset_ComplainIndex = "T", "city", IIf(UserSettingModule.uset_ComplainIndex = "M", "ledmobile", IIf(UserSettingModule.uset_ComplainIndex = "A", "ledname", "sno"))))))
                Load_Customers()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblMoile.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblComplain.Font = New Font("Courier New", 16, FontStyle.Regular)
            ElseIf UserSettingModule.uset_ComplainIndex = "M" Then
                ' Mode A searches text anywhere but still orders on ledname, so every header label
                ' is shown bold.
                Label4.Text = "Find Text Anywhere:<"
                UserSettingModule.UpdateUserSetting(usid, "mf1", 11, 1, "A")
                UserSettingModule.GetUserSetting(usid)
                myIndexOn = IIf(UserSettingModule.uset_ComplainIndex = "C", "sno", IIf(UserSettingModule.uset_ComplainIndex = "N", "ledname", IIf(UserSettingModule.uset_ComplainIndex = "T", "ledcity", IIf(UserSettingModule.uset_ComplainIndex = "T", "city", IIf(UserSettingModule.uset_ComplainIndex = "M", "ledmobile", IIf(UserSettingModule.uset_ComplainIndex = "A", "ledname", "sno"))))))
                Load_Customers()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblName.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblMoile.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblComplain.Font = New Font("Courier New", 16, FontStyle.Bold)
            Else
                Label4.Text = "        Find ID   :<"
                UserSettingModule.UpdateUserSetting(usid, "mf1", 11, 1, "C")
                UserSettingModule.GetUserSetting(usid)
                myIndexOn = IIf(UserSettingModule.uset_ComplainIndex = "C", "sno", IIf(UserSettingModule.uset_ComplainIndex = "N", "ledname", IIf(UserSettingModule.uset_ComplainIndex = "T", "ledcity", IIf(UserSettingModule.uset_ComplainIndex = "T", "city", IIf(UserSettingModule.uset_ComplainIndex = "M", "ledmobile", IIf(UserSettingModule.uset_ComplainIndex = "A", "ledname", "sno"))))))

                Load_Customers()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblMoile.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblComplain.Font = New Font("Courier New", 16, FontStyle.Regular)
            End If
            ' The typed search text is cleared because it was entered for the previous index
            ' column.
            lblSearch.Text = ""
        ElseIf e.KeyCode = Keys.F6 Then  'for PEND and ALL
            ' F6 toggles between pending and all complaints; any value other than "pending"
            ' becomes "pending".
            If pend = "pending" Then
                pend = "all"
            Else
                pend = "pending"
            End If
            Load_Customers()
        ElseIf e.KeyCode = Keys.F7 Then
            ' Assign needs a selected row, so it does nothing on an empty grid.
            If DGV.CurrentRow Is Nothing OrElse myDt.Rows.Count = 0 Then Exit Sub
            Me.Enabled = False
            ShadowForm1.Close()
            ShadowForm1.Show()
            ComplainForm.meLoadAs = "asign"
            ComplainForm.myLedgerCode = DGV.Item("id", DGV.CurrentRow.Index).Value
            ' In assign mode the complaint's sno is passed as the voucher number, along with the
            ' ledger id.
            ComplainForm.myVoucher = DGV.Item("sno", DGV.CurrentRow.Index).Value
            Dim myRow() As DataRow = myDt.Select("sno=" & DGV.Item("sno", DGV.CurrentRow.Index).Value)
            For Each dr In myRow
                ComplainForm.myDr = dr
            Next
            ShadowForm1.ShadoAlign(ComplainForm)
            ComplainForm.Load_CustomerInfo()
            ComplainForm.txtCname.Focus()
        ElseIf e.KeyCode = Keys.F8 Then
            If DGV.CurrentRow Is Nothing OrElse myDt.Rows.Count = 0 Then Exit Sub
            Me.Enabled = False
            ' Appending String.Empty turns a DBNull cell into "", which Val reads as 0, so rows
            ' without an evoucher fall back to their own sno. For example, evoucher null and sno
            ' 17 gives myVoucher = 17.
            If Val(DGV.Item("evoucher", DGV.CurrentRow.Index).Value & String.Empty) > 0 Then
                myVoucher = DGV.Item("evoucher", DGV.CurrentRow.Index).Value
            Else
                myVoucher = DGV.Item("sno", DGV.CurrentRow.Index).Value
            End If
            ' myVoucher acts as a one-shot filter for this reload and is reset to 0 afterwards, so
            ' the next reload lists normally.
            Load_Customers()
            Me.Enabled = True
            myVoucher = 0
            DGV.Focus()
        ElseIf e.KeyCode = Keys.F9 Then
            Try
                Me.Enabled = False
                ' F9 filters on the current row's codep and keeps that filter until F10 clears it.
                ' myVoucher is zeroed after the reload so only the codep filter persists.
                myCodep = DGV.Item("codep", DGV.CurrentRow.Index).Value
                Load_Customers()
                Me.Enabled = True
                myVoucher = 0
                DGV.Focus()
            Catch ex As Exception
                Me.Enabled = True
            End Try
        ElseIf e.KeyCode = Keys.F10 Then
            ' F10 clears both the voucher and codep filters before reloading, returning the full
            ' list under the current pend and index settings.
            Me.Enabled = False
            myVoucher = 0
            myCodep = String.Empty
            Load_Customers()
            Me.Enabled = True
            myVoucher = 0
            DGV.Focus()
            ' Marked handled so the key is not processed further by the grid.
            e.Handled = True
        End If
    End Sub
#End Region
End Class
