' Handles every key pressed in the customer grid of a customer list that serves both as a
' standalone list and as a picker for other forms. The string meLoadFrom names the calling form;
' Escape and Enter close this list and hand control back to that caller, with Enter first copying
' the selected customer's fields into it. Other keys do more work here: they open the customer
' editor, confirmation or filter overlays, a ledger period chooser, or multi-select lists, or they
' cycle the search column and move between detail tabs. Pop-ups are placed in shared global form
' arrays. The slot counters (spIndex, sltIndex, IndexShadow) are raised before each new form is
' stored, and the callers at TFindex and stdIndex are read straight from those arrays.
Imports System.ComponentModel

Imports System.Data.SqlClient
Imports WaveControlLib
Imports TaxProEInvoice.API
Imports TaxProEWB.API

Partial Public Class CrmCustomerListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' JetLoad_KeyDown sees every key before the form's own handling. After that come three
    ''' separate If chains: close, delete, edit and pick; then F-keys; then tab and paging
    ''' navigation. A key can match at most one branch in each chain, but it is tested against all
    ''' three.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        JetLoad_KeyDown(e.KeyCode, sender, Me)
        ' Escape closes the list and returns to the caller without passing any customer. If
        ' meLoadFrom holds a value not listed here, nothing happens and the list stays open.
        If e.KeyCode = Keys.Escape Then
            If meLoadFrom = "mainform" Then
                Me.Close()
                ' The caller is re-enabled before Focus is called, because a disabled control
                ' cannot take focus.
                mainform.Enabled = True
                loadframe()
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            ElseIf meLoadFrom = "rentForm" Then
                Me.Close()
                rentForm.Enabled = True
                rentForm.txtPatName.Focus()
            ElseIf meLoadFrom = "StitchingForm" Then
                Me.Close()
                StitchingForm.Enabled = True
                StitchingForm.txtPatName.Focus()
            ElseIf meLoadFrom = "OpticalDetailForm" Then
                Me.Close()
                OpticalDetailForm.Enabled = True
                OpticalDetailForm.txtPatName.Focus()
            ElseIf meLoadFrom = "transactionform" Then
                Me.Close()
                ' TFindex must still point at the transaction form that opened this list, since it
                ' picks the instance out of the shared newTranForm array.
                newTranForm(TFindex).Enabled = True
                newTranForm(TFindex).txtGeneral1.Focus()
            ElseIf meLoadFrom = "newadmissionform" Then
                Me.Close()
                ' stdIndex plays the same role for the admission form array that TFindex plays for
                ' transactions.
                newStudAdmForm(stdIndex).Enabled = True
                newStudAdmForm(stdIndex).txtSName.Focus()
            End If
        ElseIf e.KeyCode = Keys.Delete Then
            ' Delete does not remove anything here. It records myDelTask as "customer" and opens
            ' the confirmation overlay. Disabling the grid and footer keeps keystrokes away from
            ' the list, and focusing the No button means a stray Enter answers No.
            myDelTask = "customer"
            DGV.Enabled = False
            panelFooter.Enabled = False
            Shadow("delete")
            btnDeleteNo.Focus()
            Label3.Text = "Delete Customer"
        ElseIf (e.KeyCode = Keys.F3 Or (meLoadFrom = "mainform" And e.KeyCode = Keys.Enter)) And DGV.CurrentRow IsNot Nothing AndAlso myDt.Rows.Count > 0 Then
            Me.Enabled = False
            ' The filter is built by joining "cid=" with the grid's cid value. Each matching row
            ' is assigned in turn, so with the usual single match the editor gets that row.
            For Each myDr As DataRow In myDt.Select("cid=" & DGV.Item("cid", DGV.CurrentRow.Index).Value)
                CrmCustomerNewForm.myDr = myDr
            Next
            ' ShadowForm3 is closed and shown again before each use. Then meLoadAs is set to
            ' "modify" before the editor is passed to ShadoAlign, and Load_CustomerInfo runs
            ' afterwards to fill it from myDr.
            ShadowForm3.Close()
            ShadowForm3.Show()
            CrmCustomerNewForm.meLoadAs = "modify"
            ShadowForm3.ShadoAlign(CrmCustomerNewForm)
            CrmCustomerNewForm.Load_CustomerInfo()
            CrmCustomerNewForm.txtStatus.Focus()
            ' Marking the key handled stops the grid from also acting on Enter, which would
            ' otherwise move the current row down one line.
            e.Handled = True
        ElseIf meLoadFrom = "rentForm" And e.KeyCode = Keys.Enter Then
            If myDt.Rows.Count > 0 Then
                rentForm.myCustCode = DGV.Item("cid", DGV.CurrentRow.Index).Value
                rentForm.txtPatName.Text = DGV.Item("cname", DGV.CurrentRow.Index).Value
                ' Joining a cell value with String.Empty turns a DBNull cell into an empty string
                ' before it reaches the text box. The name cell is copied without this step.
                rentForm.txtMobile.Text = DGV.Item("mobile", DGV.CurrentRow.Index).Value & String.Empty
                ' Each address part is trimmed and the parts are joined with single spaces. For
                ' example, add1 " 12 Main St ", an empty add2 and city "Springfield" give "12 Main
                ' St  Springfield", with two spaces because the empty part keeps both separators.
                rentForm.txtAddPat.Text = Trim(DGV.Item("add1", DGV.CurrentRow.Index).Value & String.Empty) & " " & Trim(DGV.Item("add2", DGV.CurrentRow.Index).Value & String.Empty) & " " & Trim(DGV.Item("city", DGV.CurrentRow.Index).Value & String.Empty)
            End If
            ' With an empty list nothing is copied, but the caller is still re-enabled and focus
            ' moves on to its next field.
            Me.Close()
            rentForm.Enabled = True
            rentForm.txtItemBarcode.Focus()
        ElseIf meLoadFrom = "StitchingForm" And e.KeyCode = Keys.Enter Then
            ' Same copy as for the rent form, except that focus lands on the stitching form's
            ' dress field.
            If myDt.Rows.Count > 0 Then
                StitchingForm.myCustCode = DGV.Item("cid", DGV.CurrentRow.Index).Value
                StitchingForm.txtPatName.Text = DGV.Item("cname", DGV.CurrentRow.Index).Value
                StitchingForm.txtMobile.Text = DGV.Item("mobile", DGV.CurrentRow.Index).Value & String.Empty
                StitchingForm.txtAddPat.Text = Trim(DGV.Item("add1", DGV.CurrentRow.Index).Value & String.Empty) & " " & Trim(DGV.Item("add2", DGV.CurrentRow.Index).Value & String.Empty) & " " & Trim(DGV.Item("city", DGV.CurrentRow.Index).Value & String.Empty)
            End If
            Me.Close()
            StitchingForm.Enabled = True
            StitchingForm.txtDress.Focus()
        ElseIf meLoadFrom = "OpticalDetailForm" And e.KeyCode = Keys.Enter Then
            ' The optical form gets the customer twice: once in its myCust fields and once in the
            ' visible patient text boxes. Focus then lands on the address box so it can be edited.
            If myDt.Rows.Count > 0 Then
                OpticalDetailForm.myCustCode = DGV.Item("cid", DGV.CurrentRow.Index).Value
                OpticalDetailForm.myCustName = DGV.Item("cname", DGV.CurrentRow.Index).Value
                OpticalDetailForm.myCustMobile = DGV.Item("mobile", DGV.CurrentRow.Index).Value & String.Empty
                OpticalDetailForm.myCustAdd = Trim(DGV.Item("add1", DGV.CurrentRow.Index).Value & String.Empty) & " " & Trim(DGV.Item("add2", DGV.CurrentRow.Index).Value & String.Empty) & " " & Trim(DGV.Item("city", DGV.CurrentRow.Index).Value & String.Empty)
                OpticalDetailForm.txtPatName.Text = DGV.Item("cname", DGV.CurrentRow.Index).Value
                OpticalDetailForm.txtPatMobile.Text = DGV.Item("mobile", DGV.CurrentRow.Index).Value & String.Empty
                OpticalDetailForm.txtPatAdd.Text = Trim(DGV.Item("add1", DGV.CurrentRow.Index).Value & String.Empty) & " " & Trim(DGV.Item("add2", DGV.CurrentRow.Index).Value & String.Empty) & " " & Trim(DGV.Item("city", DGV.CurrentRow.Index).Value & String.Empty)
            End If
            Me.Close()
            OpticalDetailForm.Enabled = True
            OpticalDetailForm.txtPatAdd.Focus()
        ElseIf meLoadFrom = "transactionform" And e.KeyCode = Keys.Enter Then
            ' Picker branch for the transaction form. The id, name, mobile and email are always
            ' copied, and the rest depends on the company type.
            If myDt.Rows.Count > 0 Then
                newTranForm(TFindex).myCustCode = DGV.Item("cid", DGV.CurrentRow.Index).Value
                newTranForm(TFindex).txtGeneral1.Text = DGV.Item("cname", DGV.CurrentRow.Index).Value
                newTranForm(TFindex).myPartyCrmMobileNo = DGV.Item("mobile", DGV.CurrentRow.Index).Value & String.Empty
                newTranForm(TFindex).myPartyCrmEmail = DGV.Item("email", DGV.CurrentRow.Index).Value & String.Empty
                ' InStr returns a 1-based position, or 0 when the text is absent, so a value above
                ' 0 means comptype contains "PETROL PUMP" anywhere.
                If InStr(comptype, "PETROL PUMP") > 0 Then
                    ' For petrol pump companies, myVehicle_LoadPartyinTransactio(True) runs before
                    ' the form is re-enabled. The address is not filled in this branch; only the
                    ' mobile goes into txtGeneral2.
                    newTranForm(TFindex).myVehicle_LoadPartyinTransactio(True)
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).txtGeneral2.Text = DGV.Item("mobile", DGV.CurrentRow.Index).Value & String.Empty
                    ' The mobile box is locked only when the setting is "Y" and a non-empty number
                    ' was actually filled in. A customer with no mobile leaves the box editable.
                    If Setting.MobileNoChangeNotAllowd = "Y" And newTranForm(TFindex).txtGeneral2.Text.Trim.Length > 0 Then newTranForm(TFindex).txtGeneral2.ReadOnly = True
                    newTranForm(TFindex).txtGeneral3.Focus()
                Else
                    ' For other company types, txtGeneral2 gets the mobile and txtGeneral3 gets
                    ' the joined address, built the same way as in the rent form branch.
                    newTranForm(TFindex).txtGeneral2.Text = DGV.Item("mobile", DGV.CurrentRow.Index).Value & String.Empty
                    newTranForm(TFindex).txtGeneral3.Text = Trim(DGV.Item("add1", DGV.CurrentRow.Index).Value & String.Empty) & " " & Trim(DGV.Item("add2", DGV.CurrentRow.Index).Value & String.Empty) & " " & Trim(DGV.Item("city", DGV.CurrentRow.Index).Value & String.Empty)
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).txtGeneral3.Focus()
                End If

            Else
                ' With an empty list, the transaction form is just re-enabled and focused on
                ' txtGeneral3. In this branch Me.Close runs after the caller is re-enabled, not
                ' before.
                newTranForm(TFindex).Enabled = True
                newTranForm(TFindex).txtGeneral3.Focus()
            End If
            Me.Close()
        ElseIf meLoadFrom = "newadmissionform" And e.KeyCode = Keys.Enter Then
            If myDt.Rows.Count > 0 Then
                ' The admission form gets the customer id, and FillDetail_FromCRM is called with
                ' the same cid to fill its fields.
                newStudAdmForm(stdIndex).myCrmId = DGV.Item("cid", DGV.CurrentRow.Index).Value
                newStudAdmForm(stdIndex).FillDetail_FromCRM(DGV.Item("cid", DGV.CurrentRow.Index).Value)
            End If
            Me.Close()
            newStudAdmForm(stdIndex).Enabled = True
            newStudAdmForm(stdIndex).txtSName.Focus()
        End If
        ' This second chain runs whatever the first chain did. F2 opens the customer editor in
        ' "new" mode through ShadowForm3, without loading any row.
        If e.KeyCode = Keys.F2 Then
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            CrmCustomerNewForm.meLoadAs = "new"
            ShadowForm3.ShadoAlign(CrmCustomerNewForm)
            CrmCustomerNewForm.txtStatus.Focus()
        ElseIf e.KeyCode = Keys.F4 Then
            ' F4 shows StopForm instead of the ledger when the user's LedgerView power is "N".
            ' StopForm is told to hand focus back to this grid.
            If UserPower.LedgerView = "N" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            ElseIf DGV.CurrentRow IsNot Nothing AndAlso myDt.Rows.Count > 0 Then
                ' The selected cid is stored in the global Single_ledgerid and also passed to the
                ' period form as myLedgerId.
                Single_ledgerid = DGV.Item("cID", DGV.CurrentRow.Index).Value
                Me.Enabled = False
                ' Each ledger request takes a fresh slot in newSelectPeriodForm and another in
                ' newShadowForm. Both counters are raised before their slots are filled.
                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                ' myWork "ledgercrm" and myLedgerLoadAs "Crm" are the values this form passes for
                ' a customer ledger. meCallFrom and meFocusTo give the period form this list and
                ' its grid.
                newSelectPeriodForm(spIndex).myWork = "ledgercrm"
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).meFocusTo = DGV
                newSelectPeriodForm(spIndex).myLedgerId = Single_ledgerid
                newSelectPeriodForm(spIndex).myLedgerName = DGV.Item("cName", DGV.CurrentRow.Index).Value
                newSelectPeriodForm(spIndex).myLedgerCity = DGV.Item("City", DGV.CurrentRow.Index).Value
                newSelectPeriodForm(spIndex).myLedgerLoadAs = "Crm"
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                ' The date range defaults to the financial year start through the last accounts
                ' transaction date, written as day-month-year text. Check_Dates is called only
                ' after both boxes are filled, so it sees these defaults.
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).Check_Dates()
            End If

        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 steps the search column through the stored code: A goes to C, C to N, N to F, F
            ' to T, T to M, and M to A. For petrol pump companies M falls through to the final
            ' Else and goes to N, as does any unknown code.
            If UserSettingModule.uset_CustomerIndex = "A" Then
                Label4.Text = "        Find Code :<"
                ' Each step writes the new code to the user's "mf1" setting and rereads it with
                ' GetUserSetting. The column mapping below then uses the reread
                ' uset_CustomerIndex, not the literal just written.
                UpdateUserSetting(usid, "mf1", 2, 1, "C")
                GetUserSetting(usid)
                ' The nested IIf maps the code to the column held in myIndexOn. For example, C
                ' gives "code" and N gives "cname", and any other code, including A, gives "code".
                ' IIf evaluates every argument, but they are all plain strings here.
                myIndexOn = IIf(UserSettingModule.uset_CustomerIndex = "C", "code",
                                IIf(UserSettingModule.uset_CustomerIndex = "N", "cname",
                                    IIf(UserSettingModule.uset_CustomerIndex = "F", "fname",
                                        IIf(UserSettingModule.uset_CustomerIndex = "T", "city",
                                            IIf(UserSettingModule.uset_CustomerIndex = "M", "mobile", "code")))))
                ' The customers are reloaded with the new column, and the matching header label is
                ' set in bold Courier New 16 while the others go back to regular.
                Load_Customers()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)
            ElseIf UserSettingModule.uset_CustomerIndex = "C" Then
                ' For petrol pump companies the name column is labelled as a vehicle search. The
                ' stored code and column are still N and "cname".
                If InStr(comptype, "PETROL PUMP") > 0 Then
                    Label4.Text = "     Find Vehicle :<"
                Else
                    Label4.Text = "        Find Name :<"
                End If
                UpdateUserSetting(usid, "mf1", 2, 1, "N")
                GetUserSetting(usid)
                myIndexOn = IIf(UserSettingModule.uset_CustomerIndex = "C", "code",
                                IIf(UserSettingModule.uset_CustomerIndex = "N", "cname",
                                    IIf(UserSettingModule.uset_CustomerIndex = "F", "fname",
                                        IIf(UserSettingModule.uset_CustomerIndex = "T", "city",
                                            IIf(UserSettingModule.uset_CustomerIndex = "M", "mobile", "code")))))
                Load_Customers()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblName.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)
            ElseIf UserSettingModule.uset_CustomerIndex = "N" Then
                UpdateUserSetting(usid, "mf1", 2, 1, "F")
                GetUserSetting(usid)
                ' In petrol pump mode, code F maps to "ledName" and is labelled "Find Ledger".
                ' Otherwise F maps to "fname", the father column.
                If InStr(comptype, "PETROL PUMP") > 0 Then
                    Label4.Text = "      Find Ledger :<"
                    myIndexOn = IIf(UserSettingModule.uset_CustomerIndex = "C", "code",
                                    IIf(UserSettingModule.uset_CustomerIndex = "N", "cname",
                                        IIf(UserSettingModule.uset_CustomerIndex = "F", "ledName",
                                            IIf(UserSettingModule.uset_CustomerIndex = "T", "city",
                                                IIf(UserSettingModule.uset_CustomerIndex = "M", "mobile", "code")))))
                Else
                    Label4.Text = "      Find Father :<"
                    myIndexOn = IIf(UserSettingModule.uset_CustomerIndex = "C", "code",
                            IIf(UserSettingModule.uset_CustomerIndex = "N", "cname",
                                    IIf(UserSettingModule.uset_CustomerIndex = "F", "fname",
                                            IIf(UserSettingModule.uset_CustomerIndex = "T", "city",
                                                    IIf(UserSettingModule.uset_CustomerIndex = "M", "mobile", "code")))))
                End If
                Load_Customers()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)
            ElseIf UserSettingModule.uset_CustomerIndex = "F" Then
                Label4.Text = "        Find City :<"
                UpdateUserSetting(usid, "mf1", 2, 1, "T")
                GetUserSetting(usid)
                ' In petrol pump mode, code T maps to "ledCity" instead of "city". The label reads
                ' "Find City" either way.
                If InStr(comptype, "PETROL PUMP") > 0 Then
                    myIndexOn = IIf(UserSettingModule.uset_CustomerIndex = "C", "code",
                                IIf(UserSettingModule.uset_CustomerIndex = "N", "cname",
                                    IIf(UserSettingModule.uset_CustomerIndex = "F", "fname",
                                        IIf(UserSettingModule.uset_CustomerIndex = "T", "ledCity",
                                            IIf(UserSettingModule.uset_CustomerIndex = "M", "mobile", "code")))))
                Else
                    myIndexOn = IIf(UserSettingModule.uset_CustomerIndex = "C", "code",
                                IIf(UserSettingModule.uset_CustomerIndex = "N", "cname",
                                    IIf(UserSettingModule.uset_CustomerIndex = "F", "fname",
                                        IIf(UserSettingModule.uset_CustomerIndex = "T", "city",
                                            IIf(UserSettingModule.uset_CustomerIndex = "M", "mobile", "code")))))
                End If
                Load_Customers()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)
            ElseIf UserSettingModule.uset_CustomerIndex = "T" Then
                Label4.Text = "      Find Mobile :<"
                UpdateUserSetting(usid, "mf1", 2, 1, "M")
                GetUserSetting(usid)
                myIndexOn = IIf(UserSettingModule.uset_CustomerIndex = "C", "code",
                                IIf(UserSettingModule.uset_CustomerIndex = "N", "cname",
                                    IIf(UserSettingModule.uset_CustomerIndex = "F", "fname",
                                        IIf(UserSettingModule.uset_CustomerIndex = "T", "city",
                                            IIf(UserSettingModule.uset_CustomerIndex = "M", "mobile", "code")))))
                Load_Customers()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Bold)
            ElseIf UserSettingModule.uset_CustomerIndex = "M" And InStr(comptype, "PETROL PUMP") = 0 Then
                Label4.Text = "Find Text Anywhere:<"
                ' Mode A writes "A", which the IIf chain maps to "code". All five labels are
                ' bolded to show every column is searched.
                UpdateUserSetting(usid, "mf1", 2, 1, "A")
                GetUserSetting(usid)
                myIndexOn = IIf(UserSettingModule.uset_CustomerIndex = "C", "code",
                                IIf(UserSettingModule.uset_CustomerIndex = "N", "cname",
                                    IIf(UserSettingModule.uset_CustomerIndex = "F", "fname",
                                        IIf(UserSettingModule.uset_CustomerIndex = "T", "city",
                                            IIf(UserSettingModule.uset_CustomerIndex = "M", "mobile", "code")))))
                Load_Customers()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblName.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Bold)
            Else
                If InStr(comptype, "PETROL PUMP") > 0 Then
                    Label4.Text = "     Find Vehicle :<"
                Else
                    Label4.Text = "        Find Name :<"
                End If
                UpdateUserSetting(usid, "mf1", 2, 1, "N")
                GetUserSetting(usid)
                myIndexOn = IIf(UserSettingModule.uset_CustomerIndex = "C", "code",
                                IIf(UserSettingModule.uset_CustomerIndex = "N", "cname",
                                    IIf(UserSettingModule.uset_CustomerIndex = "F", "fname",
                                        IIf(UserSettingModule.uset_CustomerIndex = "T", "city",
                                            IIf(UserSettingModule.uset_CustomerIndex = "M", "mobile", "code")))))
                Load_Customers()
                lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblName.Font = New Font("Courier New", 16, FontStyle.Bold)
                lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
                lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)
            End If

            ' The search text is cleared after every F5 switch, once the reload has already run.
            lblSearch.Text = ""
        ElseIf e.KeyCode = Keys.F7 Then
            ' F7, F8 and F9 open a multi-select list over the customer table's dsc, mf1 and mf2
            ' fields respectively, grouped, titled QUERY1 to QUERY3. Each gets its own shadow form
            ' and returns focus to this grid.
            Me.Enabled = False
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = "multiselect"
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "dsc"
            newSelectionListForm(sltIndex).myTableName = "customer"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = DGV
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT QUERY1"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            e.Handled = True
        ElseIf e.KeyCode = Keys.F8 Then
            Me.Enabled = False
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = "multiselect"
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "mf1"
            newSelectionListForm(sltIndex).myTableName = "customer"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = DGV
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT QUERY2"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            e.Handled = True

        ElseIf e.KeyCode = Keys.F9 Then
            Me.Enabled = False
            sltIndex = sltIndex + 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm
            newSelectionListForm(sltIndex).meLoadAs = "multiselect"
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "mf2"
            newSelectionListForm(sltIndex).myTableName = "customer"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).meFocusTo = DGV
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT QUERY3"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            e.Handled = True

            '######## FILTER #########
        ElseIf e.KeyCode = Keys.F10 Then
            ' F10 opens the filter overlay. Disabling the grid and footer keeps keys inside it,
            ' and focus starts on its txtStatus box.
            DGV.Enabled = False
            panelFooter.Enabled = False
            Shadow("filter")
            txtStatus.Focus()
            e.Handled = True
        End If

        ' Right and Left cycle the detail tabs with wrap-around. With three tabs, Right on index 2
        ' goes to 0, and Left on 0 goes to 2.
        If e.KeyCode = Keys.Right Then
            If TabControl1.SelectedIndex = TabControl1.TabPages.Count - 1 Then
                TabControl1.SelectedIndex = 0
            Else
                TabControl1.SelectedIndex = TabControl1.SelectedIndex + 1
            End If
            DGV.Focus()
            ' The selection handler is called directly so it runs for the newly shown tab even
            ' though the grid row has not changed. e.Handled stays False, so the grid still
            ' handles the arrow itself.
            DGV_SelectionChanged(DGV, New System.EventArgs())
        ElseIf e.KeyCode = Keys.Left Then
            If TabControl1.SelectedIndex = 0 Then
                TabControl1.SelectedIndex = TabControl1.TabPages.Count - 1
            Else
                TabControl1.SelectedIndex = TabControl1.SelectedIndex - 1
            End If
            DGV.Focus()
            DGV_SelectionChanged(DGV, New System.EventArgs())
        ElseIf e.KeyCode = Keys.PageDown Then
            ' PageDown moves focus into the power grid only on the optical tab when that grid has
            ' rows, and then suppresses the main grid's paging. In every other case the main grid
            ' pages as usual.
            If TabControl1.SelectedTab.Name = "tabOptical" And DGV_Power.Rows.Count > 0 Then
                DGV_Power.Focus()
                e.Handled = True
            End If
        End If
    End Sub
End Class
