' Handles every keystroke in the ledger pick list. The list can be opened in many roles, held in
' meLoadAs, and its instances are stacked in newLedgerForm with ledIndex pointing at the top one.
' Enter copies the current row's ledger fields into shared My* variables and hands them to the
' caller's form. Escape clears or restores the caller's fields. Both then close this list and its
' shadow and decrement ledIndex. From label 10 onward, F2 to F11 and Delete open editor,
' statement, outstanding, refresh and filter screens, mostly disabling this list behind them, and
' Home, End and the arrows are finished after the main block.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports DGVPrinterHelper
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Class ledgerform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This is the single KeyDown handler for the ledger list. Navigation keys are left to the
    ''' grid. Apps, Enter, Escape, F2 to F11 and Delete are handled here and marked handled. Enter
    ''' and Escape branch on meLoadAs, the role the list was opened in, and pass the choice or the
    ''' cancel back to that caller.
    ''' </summary>
    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        ' Every statement in this handler that raises an error is skipped and execution carries on
        ' with the next one. A failing read, such as DGV.CurrentRow being Nothing on an empty
        ' grid, leaves its target unchanged and the key handling does not stop.
        On Error Resume Next
        Dim k As Integer
        ' k holds the Windows virtual key code: 13 Enter, 27 Escape, 33/34 Page Up/Down, 35 End,
        ' 36 Home, 38 Up, 40 Down, and 113 to 122 for F2 to F11.
        k = e.KeyCode

        ' Runs for every key, navigation keys included, before any of the handling below.
        JetLoad_KeyDown(k, sender, Me)
        ' Page, Home, End and arrow keys skip the whole Else block. e.Handled stays False for
        ' them, so the grid still performs its own movement, and the Home, End, Up and Down checks
        ' after the block run as well.
        If k = 38 Or k = 40 Or k = 34 Or k = 33 Or k = 36 Or k = 35 Then
        Else
            ' The Apps (context-menu) key shows who created and last modified the ledger. The
            ' stored values are decrypted before display.
            If e.KeyCode = Keys.Apps Then
                ' The list is disabled while the entry-by popup is up. EntryByForm gets this form
                ' as meLoadFrom and the grid as meFocusTo, and nothing in this branch enables the
                ' list again. Apps is not 13 or 27, so after this block control falls to label 10
                ' and only e.Handled is set.
                Me.Enabled = False
                EntryByForm.meLoadFrom = Me
                EntryByForm.meFocusTo = DGV
                Dim dr As DataRow
                ' Matches on the id of the current row. With no match, the labels keep their
                ' earlier text.
                For Each dr In dtLedger.Select("id='" & DGV.Item("id", DGV.CurrentRow.Index).Value & "'")
                    ' Each audit column goes through DecryptData on its own line. If one of those
                    ' reads or calls raises an error, On Error Resume Next skips only that label,
                    ' which keeps the text it showed for an earlier ledger.
                    EntryByForm.lblEntryBy.Text = DecryptData(dr("ceby"))
                    EntryByForm.lblEntryDate.Text = DecryptData(dr("cedt"))
                    EntryByForm.lblModifyBy.Text = DecryptData(dr("cmby"))
                    EntryByForm.lblModifyDate.Text = DecryptData(dr("cmdt"))
                Next
                ' The shared WaitShadow is closed and then shown again, so a shadow still open
                ' from another popup is replaced before ShadoAlign places it against EntryByForm.
                WaitShadow.Close()
                WaitShadow.Show()
                WaitShadow.ShadoAlign(EntryByForm)
                ' Focus moves to the popup while this list stays disabled behind it.
                EntryByForm.Focus()
            End If
            ' On Enter, the row position is saved and the ledger's fields are copied out. The pick
            ' is then handed to the caller named by meLoadAs. If meLoadAs matches no branch,
            ' nothing is handed back and the list stays open, but control still reaches label 10
            ' and e.Handled is set.
            If k = 13 Then
                If DGV.Rows.Count > 0 Then
                    ' Position is saved only when rows exist.
                    lindex = DGV.CurrentRow.Index
                    ' lindex keeps the row index and LedgerIdSearch keeps that row's id. Escape
                    ' records the same pair before it closes the list.
                    LedgerIdSearch = DGV.Item("id", DGV.CurrentRow.Index).Value
                End If
                ' MyLedgerId comes straight from the grid's id cell, not from dtLedger. It is this
                ' grid value that every branch below passes on to its caller.
                MyLedgerId = DGV.Item("id", DGV.CurrentRow.Index).Value


                ' Copies every field of the matching dtLedger row into the global My* variables,
                ' which the caller branches below and the screens they open read. With no matching
                ' row the loop body never runs, and the values from the previous pick remain.
                For Each dr As DataRow In dtLedger.Select("id='" & DGV.Item("id", DGV.CurrentRow.Index).Value & "'")
                    ' Where a target variable's type cannot hold DBNull, a null cell raises an
                    ' error on assignment. On Error Resume Next skips that line, so the variable
                    ' keeps the value from the previous pick. Only bankChqSer below is guarded
                    ' against null.
                    MyledgerName = dr("lname")
                    MyledgerCity = dr("city")
                    MyLedgerOrdno = dr("ordno")
                    ' The ref column becomes the balancing method. The automatic party-analysis
                    ' path of the transaction role later passes it to PartyHistoryForm as
                    ' myPartyBalMethod.
                    myLedgerBalncingMethod = dr("ref")
                    MyMr = dr("mr")
                    MyArea = dr("area")
                    MyRout = dr("rout")
                    MyTransport = dr("trans")
                    MyLedgerType = dr("type")
                    MyRate = dr("price")
                    MyDueDays = dr("duedays")
                    ' The column names do not match the variables here: tax feeds MyInterest,
                    ' limit feeds MyCreditAmount, no1 feeds MyCreditBill and no2 feeds
                    ' MyCreditDays.
                    MyInterest = dr("tax")
                    MyCreditAmount = dr("limit")
                    MyCreditBill = dr("no1")
                    MyCreditDays = dr("no2")
                    ' The con column is stored as MyCondition.
                    MyCondition = dr("con")
                    ' The form column packs two values: characters 1 to 8 are the format code and
                    ' the rest is the format name. A 20-character value gives an 8-character
                    ' MyFormat and a 12-character MyFormatName. A value of 8 characters or fewer
                    ' gives an empty name.
                    MyFormat = Mid(dr("form"), 1, 8)
                    MyFormatName = Mid(dr("form"), 9, Len(dr("form")))
                    ' addis and bddis become the two bill discounts, and disc1 and disc2 become
                    ' the two item discounts.
                    MyBillDis1 = dr("addis")
                    MyBillDis2 = dr("bddis")
                    MyItemDis1 = dr("disc1")
                    MyItemDis2 = dr("disc2")
                    ' The reasion column is stored as MyNote.
                    MyNote = dr("reasion")
                    ' myLedgerBalance and myLedgerBalType feed the cash check of the voucherentry
                    ' role further down. A zero balance or a Cr type there can block a Cr line.
                    myLedgerBalance = dr("balance")
                    myLedgerBalType = dr("baltype")
                    ' Concatenating String.Empty turns a null bankChqSer cell into an empty
                    ' string.
                    myLedgerChqSer = dr("bankChqSer") & String.Empty
                Next
                ' This empty-grid check comes after the lookups above. On an empty grid those
                ' reads fail and are skipped, so the message is what the user sees.
                If DGV.Rows.Count = 0 Then
                    ' The box uses the Critical style. After it closes, GoTo 10 skips every caller
                    ' branch, so no form is touched, the list stays open and only e.Handled is
                    ' set.
                    MsgBox("Please select any record then press enter", MsgBoxStyle.Critical)
                    GoTo 10
                End If
                ' Each branch below passes the picked ledger to the caller named by meLoadAs,
                ' closes this list through newLedgerForm(ledIndex) and decrements ledIndex exactly
                ' once, then closes the matching shadow. ledIndex must fall by one for every list
                ' closed, or later code indexes the wrong slot of newLedgerForm.
                If meLoadAs = "multiselect" Then
                    ' This branch closes nothing here and leaves ledIndex alone. Everything for
                    ' the multiselect role goes through selectLedger.
                    selectLedger()
                    GoTo 10
                ElseIf meLoadAs = "PosMachinesMapping" Then
                    ' The machine-mapping form gets only the id and the name, then focus goes to
                    ' BtnMachine on its NewMachine member. In this branch the shadow is closed
                    ' before the list.
                    PosMachinesMapping.MyLedId = MyLedgerId
                    PosMachinesMapping.MyLedgername = MyledgerName
                    PosMachinesMapping.Enabled = True
                    PosMachinesMapping.NewMachine.BtnMachine.Focus()
                    ShadowForm.Close()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    GoTo 10
                ElseIf meLoadAs = "GSTdetailsForm" Then
                    'GSTdetailsForm
                    newGSTDetailForm(gIndex).myPartyCode = MyLedgerId
                    ' The name goes both to myPartyName and to the txtAccount box, so the GST
                    ' detail form shows the account it now holds.
                    newGSTDetailForm(gIndex).myPartyName = MyledgerName
                    newGSTDetailForm(gIndex).txtAccount.Text = MyledgerName
                    newGSTDetailForm(gIndex).VisibleText(True)
                    ' Once the account is set, the GST detail flow moves on to an HSN/SAC list.
                    ' hsnIndex and IndexShadow each go up by one, and the new list is shown and
                    ' loaded before this list closes.
                    hsnIndex += 1
                    ' A new HsnSacListForm instance fills the slot just pushed, so any HSN list
                    ' still open at a lower index is left untouched.
                    newHSNSACList(hsnIndex) = New HsnSacListForm
                    ' meCallFrom is the role text "GSTdetailsForm". The HSN list reads it to know
                    ' which caller to return to.
                    newHSNSACList(hsnIndex).meCallFrom = meLoadAs
                    ' loadFor "select" is the mode the HSN list is opened in.
                    newHSNSACList(hsnIndex).loadFor = "select"
                    IndexShadow += 1
                    ' A new stacked shadow is created for the HSN list. It is shown and aligned
                    ' before the list itself is shown.
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newHSNSACList(hsnIndex))
                    newHSNSACList(hsnIndex).Show()
                    ' load_HSNLIST runs only after Show, and focus goes to the new list's grid
                    ' once it is loaded.
                    newHSNSACList(hsnIndex).load_HSNLIST()
                    newHSNSACList(hsnIndex).DGV.Focus()
                    ' Only the single ShadowForm of this ledger list closes. The newShadowForm
                    ' slot pushed above stays open under the HSN list.
                    ShadowForm.Close()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    GoTo 10
                ElseIf meLoadAs = "loanCreate" Then
                    ' The loan form is set to create mode with meLoadFrom "mainform", not this
                    ' list. This matches Escape in the loanCreate role, which returns to the main
                    ' form.
                    LoanCreateForm.meLoadAs = "create"
                    LoanCreateForm.meLoadFrom = "mainform"
                    LoanCreateForm.myLedgerCode = MyLedgerId
                    LoanCreateForm.myLedgerName = MyledgerName
                    LoanCreateForm.myLedgerOrdno = MyLedgerOrdno
                    ' The form is shown before focus goes to txtLoanAmount, so the focus call
                    ' reaches a visible control.
                    LoanCreateForm.Show()
                    LoanCreateForm.txtLoanAmount.Focus()
                    ShadowForm.Close()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    GoTo 10
                ElseIf meLoadAs = "tcsSummary" Then
                    'tcsSummary
                    TdsTcsForm.myLedgerCode = MyLedgerId
                    ' The TCS summary form receives the code, name and ordno. TCS_Summary_fill
                    ' then runs with those values already in place.
                    TdsTcsForm.myLedgerName = MyledgerName
                    TdsTcsForm.myLedgerOrdno = MyLedgerOrdno
                    ' The summary is filled before the list closes, and focus goes to its grid.
                    TdsTcsForm.TCS_Summary_fill()
                    TdsTcsForm.DGV.Focus()
                    ShadowForm.Close()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    GoTo 10
                ElseIf meLoadAs = BankImportForm.Name Then
                    ' Enter hands nothing to the bank import form. It only closes the shadow and
                    ' the list, so the shared My* variables filled above are all the pick leaves
                    ' behind.
                    ShadowForm.Close()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    GoTo 10
                ElseIf meLoadAs = "loanForeclosure" Then
                    ' The foreclosure form is set up the same way as the loan creation form. It is
                    ' shown first, LoadLoanDetails runs afterwards, and focus ends on its grid.
                    LoanForeclosureForm.meLoadAs = "create"
                    LoanForeclosureForm.meLoadFrom = "mainform"
                    LoanForeclosureForm.myLedgerCode = MyLedgerId
                    LoanForeclosureForm.myLedgerName = MyledgerName
                    LoanForeclosureForm.myLedgerOrdno = MyLedgerOrdno
                    LoanForeclosureForm.Show()
                    ' LoadLoanDetails is called after myLedgerCode is set and the form is shown.
                    LoanForeclosureForm.LoadLoanDetails()
                    LoanForeclosureForm.DGV.Focus()
                    ShadowForm.Close()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    GoTo 10
                ElseIf meLoadAs = ComplainForm.Name Then
                    ' The complaint form is enabled before its fields are filled.
                    ComplainForm.Enabled = True
                    ' The name comes from the grid cell, while mobile and email come from
                    ' dtLedger.
                    ComplainForm.txtCname.Text = DGV.Item("lname", DGV.CurrentRow.Index).Value
                    For Each dr As DataRow In dtLedger.Select("id='" & DGV.Item("id", DGV.CurrentRow.Index).Value & "'")
                        ' Text is a String, so a null mobile or email raises an error when
                        ' assigned. That line is skipped and the box keeps its earlier text.
                        ComplainForm.txtMobile.Text = dr("mobile")
                        ComplainForm.txtEmail.Text = dr("email")
                    Next
                    ' The id is stored after the contact boxes are filled, and focus is placed on
                    ' txtMobile before CheckLicense runs.
                    ComplainForm.myLedgerCode = MyLedgerId
                    ComplainForm.txtMobile.Focus()
                    ' Concatenating String.Empty passes "" for a null scode.
                    ComplainForm.CheckLicense(DGV.Item("scode", DGV.CurrentRow.Index).Value & String.Empty)

                    ' This caller's shadow comes off the newShadowForm stack, not the single
                    ' ShadowForm that most branches close. IndexShadow must be decremented with
                    ' every close here so it keeps pointing at the top open shadow.
                    newShadowForm(IndexShadow).Close()
                    ' IndexShadow is decremented right after its form closes, so it stays on the
                    ' top open shadow.
                    IndexShadow = IndexShadow - 1
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    GoTo 10

                ElseIf meLoadAs = "WavesMailerForm" Then
                    ' The mail form receives only addresses. email fills txtTo, emailcc fills
                    ' txtCC and emailbcc fills txtBCC from the matching dtLedger row.
                    WavesMailerForm.Enabled = True

                    For Each dr As DataRow In dtLedger.Select("id='" & DGV.Item("id", DGV.CurrentRow.Index).Value & "'")
                        WavesMailerForm.txtTo.Text = dr("email")
                        WavesMailerForm.txtCC.Text = dr("emailcc")
                        WavesMailerForm.txtBCC.Text = dr("emailbcc")
                    Next
                    ' Focus goes to txtCC, past the To box that was just filled.
                    WavesMailerForm.txtCC.Focus()
                    ShadowForm.Close()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    GoTo 10

                ElseIf meLoadAs = addledgerform.Name Then
                    ' The ledger editor is enabled first, so the focus calls below can reach its
                    ' controls.
                    addledgerform.Enabled = True


                    ' Only these two meLoadFrom values write anything back. For any other value
                    ' the editor is just re-enabled and the list closed.
                    If meLoadFrom = "SetTcsLedger" Then
                        ' For the TCS ledger pick, the id goes to MyPartyOthers_Tcs_LedgerId, the
                        ' name goes to TxtOtherLedgerName and focus moves on to the TCS
                        ' percentage.
                        addledgerform.MyPartyOthers_Tcs_LedgerId = MyLedgerId
                        addledgerform.TxtOtherLedgerName.Text = MyledgerName
                        addledgerform.TxtOtherTcsPer.Focus()
                    ElseIf meLoadFrom = "SetGroupOfAccounts" Then
                        ' For the group-of-accounts pick, the id goes to myGroupOfAccount and
                        ' focus moves on to txtNote.
                        addledgerform.myGroupOfAccount = MyLedgerId
                        addledgerform.txtGroupOfAccount.Text = MyledgerName
                        addledgerform.txtNote.Focus()
                    End If

                    ' This list is closed before the stacked shadow. Both counters fall by one.
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1

                    newShadowForm(IndexShadow).Close()
                    IndexShadow = IndexShadow - 1
                    GoTo 10
                ElseIf meLoadAs = CrmCustomerNewForm.Name Then
                    ' The CRM form gets the id and the name. The comptype test below decides where
                    ' focus goes next.
                    CrmCustomerNewForm.Enabled = True
                    CrmCustomerNewForm.myLedgerCode = MyLedgerId
                    CrmCustomerNewForm.txtLedger.Text = MyledgerName
                    ' InStr returns 0 when the text is absent. For a comptype containing PETROL
                    ' PUMP, the rest of the CRM form is skipped and the save prompt opens with
                    ' focus on its Yes button.
                    If InStr(comptype, "PETROL PUMP") > 0 Then
                        ' Disabling panelMain before Shadow("save") keeps the rest of the CRM form
                        ' out of reach while the save prompt is up.
                        CrmCustomerNewForm.panelMain.Enabled = False
                        CrmCustomerNewForm.Shadow("save")
                        CrmCustomerNewForm.btnSaveYes.Focus()
                    Else
                        ' Every other comptype continues the CRM entry at the salesman box.
                        CrmCustomerNewForm.txtSalMan.Focus()
                    End If

                    ' Like the ledger editor, this caller sits over a stacked shadow, so
                    ' newShadowForm(IndexShadow) is popped instead of ShadowForm.
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1

                    newShadowForm(IndexShadow).Close()
                    IndexShadow = IndexShadow - 1
                    GoTo 10
                ElseIf meLoadAs = "DiagnosisSubLabMasterForm" Then
                    ' The lab master form gets the id as myAcId and the name in txtAcName, and
                    ' focus moves on to txtRepName.
                    DiagnosisSubLabMasterForm.Enabled = True
                    DiagnosisSubLabMasterForm.myAcId = MyLedgerId
                    DiagnosisSubLabMasterForm.txtAcName.Text = MyledgerName
                    DiagnosisSubLabMasterForm.txtRepName.Focus()
                    ShadowForm.Close()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    GoTo 10
                ElseIf meLoadAs = "FacultyPayrolForm" Then
                    ' fsIndex must still point at the salary entry form that opened this list,
                    ' because the pick is written to that slot.
                    newFacultySalaryEntryForm(fsIndex).Enabled = True
                    newFacultySalaryEntryForm(fsIndex).myLedgerId = MyLedgerId
                    newFacultySalaryEntryForm(fsIndex).myLedgerName = MyledgerName
                    newFacultySalaryEntryForm(fsIndex).txtLName.Text = MyledgerName
                    newFacultySalaryEntryForm(fsIndex).txtCourse.Focus()
                    ShadowForm.Close()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    GoTo 10
                ElseIf meLoadAs = "ClassAddForm" Then
                    ' AclsIdx picks the class form instance to receive the ledger. Focus moves on
                    ' to its amount box.
                    newClassAddFrom(AclsIdx).Enabled = True
                    newClassAddFrom(AclsIdx).myLedgerId = MyLedgerId
                    newClassAddFrom(AclsIdx).myLedgerName = MyledgerName
                    newClassAddFrom(AclsIdx).txtLName.Text = MyledgerName
                    newClassAddFrom(AclsIdx).txtAmount.Focus()
                    ShadowForm.Close()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    GoTo 10
                ElseIf meLoadAs = "PendingChallanBillForm" Then
                    ' Only the id is passed, to Shift_KOT. The challan form gets no name or
                    ' address from this list.
                    newPendingChallanBillForm(pcbIndex).Enabled = True
                    newPendingChallanBillForm(pcbIndex).Shift_KOT(MyLedgerId)
                    newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()

                    ShadowForm.Close()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    GoTo 10
                ElseIf meLoadAs = "WavesMergeForm_from" Then
                    ' The from pick moves focus to txtTo so the second pick follows. The to pick
                    ' moves it to btnMerge.
                    WavesMergeForm.Enabled = True
                    ' meMergeFrom holds the id and txtFrom shows the name. Escape in this role
                    ' clears both.
                    WavesMergeForm.meMergeFrom = MyLedgerId
                    WavesMergeForm.txtFrom.Text = MyledgerName
                    WavesMergeForm.txtTo.Focus()
                    ShadowForm.Close()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    GoTo 10
                ElseIf meLoadAs = "WavesMergeForm_to" Then
                    WavesMergeForm.Enabled = True
                    ' meMergeTo and txtTo are the to-side counterparts of the from fields.
                    WavesMergeForm.meMergeTo = MyLedgerId
                    WavesMergeForm.txtTo.Text = MyledgerName
                    WavesMergeForm.btnMerge.Focus()
                    ShadowForm.Close()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    GoTo 10
                ElseIf meLoadAs = "DailyGroupReportForm" Then
                    ' A row with a null id clears the party fields, and the report still runs.
                    If IsDBNull(DGV.Item("id", DGV.CurrentRow.Index).Value) = False Then
                        ' The id is read from the grid again rather than taken from MyLedgerId,
                        ' and the name comes from the lname cell.
                        DailyGroupReportForm.myPartyId = DGV.Item("id", DGV.CurrentRow.Index).Value
                        DailyGroupReportForm.myPartyName = DGV.Item("lname", DGV.CurrentRow.Index).Value
                        ' Address parts are joined with single spaces whatever their content, so
                        ' add "A", a blank add1, add2 "B" and city "C" give "A  B C".
                        DailyGroupReportForm.myPartyCity = DGV.Item("add", DGV.CurrentRow.Index).Value & " " _
                            & DGV.Item("add1", DGV.CurrentRow.Index).Value & " " _
                            & DGV.Item("add2", DGV.CurrentRow.Index).Value & " " _
                            & DGV.Item("city", DGV.CurrentRow.Index).Value
                    Else
                        ' All three party fields are set to empty strings rather than left
                        ' unchanged, so the report runs without a party.
                        DailyGroupReportForm.myPartyId = ""
                        DailyGroupReportForm.myPartyName = ""
                        DailyGroupReportForm.myPartyCity = ""
                    End If
                    ShadowForm.Close()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1

                    ' The main form is repainted before Do_Report runs on the UI thread.
                    mainform.Refresh()
                    ' Do_Report runs only after the list and its shadow are closed and the main
                    ' form is repainted.
                    DailyGroupReportForm.Do_Report()
                    GoTo 10
                ElseIf meLoadAs = "DailySupplierReportForm" Then
                    ' The supplier report follows the same steps as the group report: party fields
                    ' or blanks, close, refresh, then Do_Report.
                    If IsDBNull(DGV.Item("id", DGV.CurrentRow.Index).Value) = False Then
                        DailySupplierReportForm.myPartyId = DGV.Item("id", DGV.CurrentRow.Index).Value
                        DailySupplierReportForm.myPartyName = DGV.Item("lname", DGV.CurrentRow.Index).Value
                        DailySupplierReportForm.myPartyCity = DGV.Item("add", DGV.CurrentRow.Index).Value & " " _
                            & DGV.Item("add1", DGV.CurrentRow.Index).Value & " " _
                            & DGV.Item("add2", DGV.CurrentRow.Index).Value & " " _
                            & DGV.Item("city", DGV.CurrentRow.Index).Value
                    Else
                        DailySupplierReportForm.myPartyId = ""
                        DailySupplierReportForm.myPartyName = ""
                        DailySupplierReportForm.myPartyCity = ""
                    End If
                    ShadowForm.Close()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1

                    ' The repaint comes after the close, so the area behind the closed list is
                    ' redrawn before the report starts.
                    mainform.Refresh()
                    DailySupplierReportForm.Do_Report()
                    GoTo 10
                ElseIf meLoadAs = "PartyPriceList" Then
                    'PartyPriceList
                    On Error Resume Next
                    ' The price list gets code, name and city before load_RateList runs. In this
                    ' branch the list closes before ShadowForm.
                    partyPriceListForm.Enabled = True
                    partyPriceListForm.MyPartyCode = MyLedgerId
                    partyPriceListForm.MyPartyName = MyledgerName
                    ' City comes from the grid cell, not from MyledgerCity.
                    partyPriceListForm.MyPartyCity = DGV.Item("city", DGV.CurrentRow.Index).Value
                    partyPriceListForm.load_RateList()
                    partyPriceListForm.DGV.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "PartyPriceListCopy" Then
                    'PartyPriceList
                    On Error Resume Next
                    ' Here the picked ledger is the source of a copy and is passed only as an id.
                    ' No party fields of partyPriceListForm are set.
                    partyPriceListForm.Enabled = True

                    ' Optical companies with the power matrix on and rates from "B" copy rates
                    ' matrix-wise. Every other case copies with load_RateListCopy.
                    If InStr(comptype, "OPTICAL") > 0 Then
                        ' Both settings must match exactly, "Y" and "B". VB And evaluates both
                        ' sides every time.
                        If Setting.OpticalPowerMatrix = "Y" And Setting.RatesFrom = "B" Then
                            partyPriceListForm.CopyRates_OpticalMatrixWise(MyLedgerId)
                        Else
                            partyPriceListForm.load_RateListCopy(MyLedgerId)
                        End If
                    Else
                        partyPriceListForm.load_RateListCopy(MyLedgerId)
                    End If

                    partyPriceListForm.DGV.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10


                ElseIf meLoadAs = "StitchingTailorDressMappingForm" Then
                    On Error Resume Next
                    ' The tailor mapping form receives the id, the name, the joined address and a
                    ' contact line before load_RateList runs.
                    StitchingTailorDressMappingForm.Enabled = True
                    StitchingTailorDressMappingForm.myTailorCode = MyLedgerId
                    StitchingTailorDressMappingForm.myTailorName = MyledgerName
                    StitchingTailorDressMappingForm.myTailorAdd = DGV.Item("add", DGV.CurrentRow.Index).Value & " " _
                    & DGV.Item("add1", DGV.CurrentRow.Index).Value & " " _
                    & DGV.Item("add2", DGV.CurrentRow.Index).Value & " " _
                    & DGV.Item("city", DGV.CurrentRow.Index).Value
                    ' The contact line is confir, two spaces, mobile, a comma, then phone. With
                    ' confir "A", mobile "9" and phone "8" it reads "A  9,8".
                    StitchingTailorDressMappingForm.myTailorContact = DGV.Item("confir", DGV.CurrentRow.Index).Value & String.Empty & "  " _
                    & DGV.Item("mobile", DGV.CurrentRow.Index).Value & "," _
                    & DGV.Item("phone", DGV.CurrentRow.Index).Value & String.Empty
                    ' Rates are loaded only after all four tailor fields are set.
                    StitchingTailorDressMappingForm.load_RateList()

                    StitchingTailorDressMappingForm.DGV.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10

                ElseIf meLoadAs = "rentForm" Then
                    On Error Resume Next
                    ' The rent form gets the party code, name and city, and its party box shows
                    ' the name. Focus moves on to txtMR.
                    rentForm.Enabled = True
                    rentForm.myPartyCode = MyLedgerId
                    rentForm.myPartyName = MyledgerName
                    rentForm.myPartyCity = DGV.Item("city", DGV.CurrentRow.Index).Value
                    rentForm.txtPartyName.Text = MyledgerName
                    rentForm.txtMR.Focus()

                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10

                ElseIf meLoadAs = "StitchingForm" Then
                    On Error Resume Next
                    ' The stitching party pick fills the same set of fields as the rent form and
                    ' also focuses txtMR.
                    StitchingForm.Enabled = True
                    StitchingForm.myPartyCode = MyLedgerId
                    StitchingForm.myPartyName = MyledgerName
                    StitchingForm.myPartyCity = DGV.Item("city", DGV.CurrentRow.Index).Value
                    StitchingForm.txtPartyName.Text = MyledgerName
                    StitchingForm.txtMR.Focus()

                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "StitchingFormTailor" Then
                    ' The tailor pick fills only the tailor code and the txtTailor box, then moves
                    ' focus to txtItemAmount.
                    StitchingForm.Enabled = True
                    StitchingForm.MyTailorCode = MyLedgerId
                    StitchingForm.txtTailor.Text = MyledgerName
                    StitchingForm.txtItemAmount.Focus()

                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10

                ElseIf meLoadAs = "OpticalDetailForm" Then
                    ' The optical form gets code, name and city, and its name box is filled before
                    ' the list closes.
                    OpticalDetailForm.Enabled = True
                    OpticalDetailForm.myPartyCode = MyLedgerId
                    OpticalDetailForm.myPartyName = MyledgerName
                    OpticalDetailForm.myPartyCity = DGV.Item("city", DGV.CurrentRow.Index).Value
                    OpticalDetailForm.txtPartyName.Text = MyledgerName
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    ' The party detail loads only after this list and its shadow are closed.
                    OpticalDetailForm.Load_PartyDetail(OpticalDetailForm.myPartyCode, True)

                    GoTo 10
                ElseIf meLoadAs = "OpticalDetailFormAdvance" Then
                    ' The advance pick sets JobAdvanceCode and the advance name box only. Focus
                    ' goes to btnSave after the list and its shadow close.
                    OpticalDetailForm.Enabled = True
                    OpticalDetailForm.JobAdvanceCode = MyLedgerId

                    OpticalDetailForm.TxtAdvanceName.Text = MyledgerName

                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    OpticalDetailForm.btnSave.Focus()

                    GoTo 10

                ElseIf meLoadAs = "MapPartyForm" Then
                    MapPartyForm.Enabled = True
                    ' The pick is written into the caller's current grid row. The cursor then
                    ' steps to the next row's myList cell when one exists, so parties can be
                    ' mapped row after row.
                    MapPartyForm.DGV.Item("code", MapPartyForm.DGV.CurrentRow.Index).Value = MyLedgerId
                    ' Four cells of the caller's current row are written: code, myList, mAdd and
                    ' mCity. mAdd takes only the add column, not the other address parts.
                    MapPartyForm.DGV.Item("myList", MapPartyForm.DGV.CurrentRow.Index).Value = MyledgerName
                    MapPartyForm.DGV.Item("mAdd", MapPartyForm.DGV.CurrentRow.Index).Value = DGV.Item("add", DGV.CurrentRow.Index).Value
                    MapPartyForm.DGV.Item("mCity", MapPartyForm.DGV.CurrentRow.Index).Value = DGV.Item("city", DGV.CurrentRow.Index).Value
                    ' Rows.Count - 1 is the last row index, so the cursor steps only when the
                    ' current row is above it. With 5 rows, row 3 moves to row 4, while row 4
                    ' stays where it is.
                    If MapPartyForm.DGV.Rows.Count - 1 > MapPartyForm.DGV.CurrentRow.Index Then
                        MapPartyForm.DGV.CurrentCell = MapPartyForm.DGV.Rows(MapPartyForm.DGV.CurrentRow.Index + 1).Cells("myList")
                    End If
                    MapPartyForm.DGV.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "voucherentry" Then
                    ' negative turns True only on the blocking path, and it decides between
                    ' handing the ledger back and resetting the line.
                    Dim negative As Boolean = False
                    ' This cash check runs before anything is handed back. Unless
                    ' NegativeCashAllowed is "Y", picking a ledger whose ordno is C2, with a Cr or
                    ' zero balance, for a Cr line raises a message. "I" only warns and the entry
                    ' goes on; any other value blocks it. VB And does not short-circuit, so every
                    ' operand, including newVchForm(VFindex).myCurDrCr, is evaluated each time.
                    If Setting.NegativeCashAllowed <> "Y" And MyLedgerOrdno = "C2" And (myLedgerBalType = "Cr" Or myLedgerBalance = 0) And newVchForm(VFindex).myCurDrCr = "Cr" Then
                        If Setting.NegativeCashAllowed = "I" Then
                            ' With "I", the warning box is shown and negative stays False, so the
                            ' ledger is still handed back.
                            MsgBox("Cash Going Negative")
                        Else
                            MsgBox("Cash Negative Not Allowed")
                            negative = True
                        End If
                    End If

                    ' On the allowed path, the voucher form is enabled, takes the id and runs
                    ' LoadLedger_Detail before any GST or amount handling.
                    If negative = False Then
                        newVchForm(VFindex).Enabled = True
                        newVchForm(VFindex).myPartyCode = MyLedgerId
                        newVchForm(VFindex).LoadLedger_Detail()

                        ' The GST detail screen is considered only when newVchForm's di equals 0.
                        ' For any other value the book and type are not checked and the Dr/Cr
                        ' setup runs.
                        If newVchForm(VFindex).di = 0 Then
                            ' The S and P type codes carry a leading space (" S", " P") and are
                            ' compared exactly. Trimming either side would stop these books from
                            ' opening the GST detail screen. The screen only opens when di is 0.
                            If ((newVchForm(VFindex).myBook = "I" Or newVchForm(VFindex).myBook = "O") AndAlso newVchForm(VFindex).myType = "K") _
                                Or ((newVchForm(VFindex).myBook = "DS" Or newVchForm(VFindex).myBook = "CS") AndAlso newVchForm(VFindex).myType = " S") _
                                Or ((newVchForm(VFindex).myBook = "DP" Or newVchForm(VFindex).myBook = "CP") AndAlso newVchForm(VFindex).myType = " P") Then
                                ' The voucher form is disabled while the GST detail form is open,
                                ' and gIndex is pushed to give that form its own slot.
                                newVchForm(VFindex).Enabled = False
                                gIndex += 1
                                newGSTDetailForm(gIndex) = New GSTdetailsForm
                                ' A party with a non-blank paradd that differs from compstate is
                                ' marked CENTRAL, and the type box takes focus. A blank paradd, or
                                ' one equal to compstate, is marked LOCAL and focus goes straight
                                ' to the entry number.
                                If Trim(DGV.Item("paradd", DGV.CurrentRow.Index).Value & String.Empty).Length > 0 Then
                                    ' Example: paradd "X" against compstate "Y" gives CENTRAL,
                                    ' while paradd "Y" gives LOCAL. The cell is trimmed before the
                                    ' test, and compstate is not.
                                    If Trim(DGV.Item("paradd", DGV.CurrentRow.Index).Value & String.Empty) <> compstate Then
                                        newGSTDetailForm(gIndex).txtType.Text = "CENTRAL"
                                        newGSTDetailForm(gIndex).txtType.Focus()
                                    Else
                                        newGSTDetailForm(gIndex).txtType.Text = "LOCAL"
                                        newGSTDetailForm(gIndex).txtEntryNo.Focus()
                                    End If
                                Else
                                    newGSTDetailForm(gIndex).txtType.Text = "LOCAL"
                                    newGSTDetailForm(gIndex).txtEntryNo.Focus()
                                End If
                                ' The detail form is told the party came from a voucher through
                                ' myPartyCodeFromVoucher, and lblPartyName shows the name.
                                newGSTDetailForm(gIndex).myPartyCodeFromVoucher = MyLedgerId
                                newGSTDetailForm(gIndex).lblPartyName.Text = MyledgerName
                                newGSTDetailForm(gIndex).lblAdd.Text = DGV.Item("add", DGV.CurrentRow.Index).Value & " " _
                                              & DGV.Item("add1", DGV.CurrentRow.Index).Value & " " _
                                              & DGV.Item("add2", DGV.CurrentRow.Index).Value & " " _
                                              & DGV.Item("city", DGV.CurrentRow.Index).Value
                                ' lblContact shows the gstin cell, and lblPhone below is built
                                ' from confir, mobile and phone as on the tailor mapping form.
                                newGSTDetailForm(gIndex).lblContact.Text = DGV.Item("gstin", DGV.CurrentRow.Index).Value
                                newGSTDetailForm(gIndex).lblPhone.Text = DGV.Item("confir", DGV.CurrentRow.Index).Value & String.Empty & "  " _
                                        & DGV.Item("mobile", DGV.CurrentRow.Index).Value & "," _
                                        & DGV.Item("phone", DGV.CurrentRow.Index).Value & String.Empty
                                ' txtEntryNo.Focus runs after Show for every party, CENTRAL or
                                ' LOCAL, and it is the last focus call on this path.
                                newGSTDetailForm(gIndex).Show()
                                newGSTDetailForm(gIndex).txtEntryNo.Focus()
                                ' Skips the debit/credit setup below, but still reaches the close
                                ' of this list at label 800.
                                GoTo 800
                            End If
                        End If

                        ' The visible amount box follows the line's side. Dr shows only txtDebit;
                        ' anything else shows only txtCredit.
                        If newVchForm(VFindex).myCurDrCr = "Dr" Then
                            ' For a Dr line, only txtDebit is visible and focused.
                            newVchForm(VFindex).txtDebit.Visible = True
                            newVchForm(VFindex).txtCredit.Visible = False
                            newVchForm(VFindex).txtDebit.Focus()
                        Else
                            newVchForm(VFindex).txtDebit.Visible = False
                            newVchForm(VFindex).txtCredit.Visible = True
                            newVchForm(VFindex).txtCredit.Focus()
                        End If
                    Else
                        ' When cash is blocked, the party, debit and credit boxes are hidden and
                        ' focus returns to txtCD, so the line restarts from the Dr/Cr choice.
                        newVchForm(VFindex).Enabled = True
                        ' txtParty is hidden as well, so the refused ledger is not left showing on
                        ' the line.
                        newVchForm(VFindex).txtParty.Visible = False
                        newVchForm(VFindex).txtDebit.Visible = False
                        newVchForm(VFindex).txtCredit.Visible = False

                        newVchForm(VFindex).txtCD.Focus()

                    End If
800:                newLedgerForm(ledIndex).Close()
                    ' Label 800 just above is where the normal hand-back, the GST detail jump and
                    ' the refused-cash path all meet. In the voucherentry role, this list always
                    ' closes on Enter, even when the pick was refused.
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "pdcpost_CB" Then
                    ' The cash/bank pick for PDC posting stores code, ordno group and name, and
                    ' myCBacount takes the stno cell.
                    newPDCpostForm(pdcIndexPost).Enabled = True
                    newPDCpostForm(pdcIndexPost).myCBcode = MyLedgerId
                    newPDCpostForm(pdcIndexPost).myCBgroup = MyLedgerOrdno
                    newPDCpostForm(pdcIndexPost).myCBname = MyledgerName
                    newPDCpostForm(pdcIndexPost).myCBacount = DGV.Item("stno", DGV.CurrentRow.Index).Value
                    newPDCpostForm(pdcIndexPost).lblName.Text = MyledgerName
                    newPDCpostForm(pdcIndexPost).txtEntryNo.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "acsingleentry_CB" Then
                    ' The single-entry cash/bank pick also passes myLedgerChqSer, which was read
                    ' with a null guard above.
                    newAcSEForm(SEindex).Enabled = True
                    newAcSEForm(SEindex).myCBcode = MyLedgerId
                    newAcSEForm(SEindex).myCBgroup = MyLedgerOrdno
                    newAcSEForm(SEindex).myCBname = MyledgerName
                    newAcSEForm(SEindex).myCB_ChqSer = myLedgerChqSer
                    newAcSEForm(SEindex).lblName.Text = MyledgerName
                    ' Val of the cell plus "" reads a null balance as 0. With Setting.Deci = 2 the
                    ' format string is "0.00", so a balance of 1234.5 with baltype Dr shows as
                    ' "1234.50 Dr". The opening and current labels start out equal.
                    newAcSEForm(SEindex).myOpe = Val(DGV.Item("balance", DGV.CurrentRow.Index).Value & "")
                    ' myOpType takes the raw baltype cell without a null guard, while the labels
                    ' below append it as text.
                    newAcSEForm(SEindex).myOpType = DGV.Item("baltype", DGV.CurrentRow.Index).Value
                    newAcSEForm(SEindex).lblOpening.Text = Format(Val(DGV.Item("balance", DGV.CurrentRow.Index).Value & ""), "0." & New String("0", Setting.Deci)) & " " & DGV.Item("baltype", DGV.CurrentRow.Index).Value
                    newAcSEForm(SEindex).lblCurrent.Text = Format(Val(DGV.Item("balance", DGV.CurrentRow.Index).Value & ""), "0." & New String("0", Setting.Deci)) & " " & DGV.Item("baltype", DGV.CurrentRow.Index).Value
                    newAcSEForm(SEindex).txtEntryNo.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "acsingleentry_L" Then
                    ' The party pick copies the shared My* values filled above, including MR,
                    ' area, route and balance, into the single-entry form.
                    newAcSEForm(SEindex).Enabled = True
                    newAcSEForm(SEindex).myPartyCode = MyLedgerId
                    newAcSEForm(SEindex).myPartyGroup = MyLedgerOrdno
                    newAcSEForm(SEindex).myPartyName = MyledgerName
                    newAcSEForm(SEindex).myPartyMr = MyMr
                    newAcSEForm(SEindex).myPartyArea = MyArea
                    newAcSEForm(SEindex).myPartyRout = MyRout
                    newAcSEForm(SEindex).myPartyBalance = myLedgerBalance
                    newAcSEForm(SEindex).myPartyBalType = myLedgerBalType
                    ' Unlike the other address builds, city is left out of myPartyAdd and stored
                    ' separately in myPartyCity.
                    newAcSEForm(SEindex).myPartyAdd = DGV.Item("add", DGV.CurrentRow.Index).Value & " " _
                        & DGV.Item("add1", DGV.CurrentRow.Index).Value & " " _
                        & DGV.Item("add2", DGV.CurrentRow.Index).Value & String.Empty
                    newAcSEForm(SEindex).myPartyCity = DGV.Item("city", DGV.CurrentRow.Index).Value & String.Empty
                    ' myPartyContact takes confir alone, and myPartyPhone joins mobile and phone
                    ' as "mobile,phone".
                    newAcSEForm(SEindex).myPartyContact = DGV.Item("confir", DGV.CurrentRow.Index).Value & String.Empty
                    newAcSEForm(SEindex).myPartyPhone = DGV.Item("mobile", DGV.CurrentRow.Index).Value & "," _
                     & DGV.Item("phone", DGV.CurrentRow.Index).Value & String.Empty
                    ' myPartyMobile holds the mobile cell on its own, with "" turning a null into
                    ' an empty string.
                    newAcSEForm(SEindex).myPartyMobile = DGV.Item("mobile", DGV.CurrentRow.Index).Value & ""
                    ' A second lookup fetches the fields not copied into the globals above.
                    For Each dr As DataRow In dtLedger.Select("id='" & DGV.Item("id", DGV.CurrentRow.Index).Value & "'")
                        ' These four columns are read from the dtLedger row only, since the grid
                        ' cells are not used for them.
                        newAcSEForm(SEindex).myPartyBalancingMethod = dr("ref")
                        newAcSEForm(SEindex).myPartyBankN = dr("bankn")
                        newAcSEForm(SEindex).myPartyBankB = dr("bankb")
                        newAcSEForm(SEindex).myPartySendSms = dr("sendsms")
                    Next
                    ' The party box is made visible and shows the name before focus is placed.
                    newAcSEForm(SEindex).txtParty.Visible = True
                    newAcSEForm(SEindex).txtParty.Text = MyledgerName
                    ' With WaitOnDateInSingleEntry "Y", the date box takes focus first whatever
                    ' txtCD holds.
                    If Setting.WaitOnDateInSingleEntry = "Y" Then
                        newAcSEForm(SEindex).txtDate.Visible = True
                        newAcSEForm(SEindex).txtDate.Focus()
                    ElseIf newAcSEForm(SEindex).txtCD.Text = "Cr" Then
                        newAcSEForm(SEindex).txtDebit.Focus()
                    ElseIf newAcSEForm(SEindex).txtCD.Text = "Dr" Then
                        newAcSEForm(SEindex).txtCredit.Focus()
                    End If
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10

                ElseIf meLoadAs = "acsingleentry_R" Then
                    ' For the receipt side, the id and ordno go to myDShCode and myDShgroup.
                    newAcSEForm(SEindex).Enabled = True
                    newAcSEForm(SEindex).myDShCode = MyLedgerId
                    newAcSEForm(SEindex).myDShgroup = MyLedgerOrdno
                    ' Short names keep the first five characters of the ledger name, so "Cash
                    ' Account" becomes "Cash ".
                    newAcSEForm(SEindex).txtShortRec.Text = Mid(MyledgerName, 1, 5)
                    ' Only "Y" turns on the remark panel and both remark boxes. Focus then goes to
                    ' txtRemark1.
                    If Setting.RemarkInSingleEntry = "Y" Then
                        newAcSEForm(SEindex).panelRemark.Enabled = True
                        newAcSEForm(SEindex).txtRemark1.Enabled = True
                        newAcSEForm(SEindex).txtRemark2.Enabled = True
                        newAcSEForm(SEindex).txtRemark1.Focus()
                    Else
                        ' Without remarks, funListUpdate is called straight away with the current
                        ' di.
                        newAcSEForm(SEindex).funListUpdate(newAcSEForm(SEindex).di)
                    End If

                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "acsingleentry_P" Then
                    ' The payment side mirrors the receipt side, with myCShCode, myCShgroup and
                    ' txtShortPay.
                    newAcSEForm(SEindex).Enabled = True
                    newAcSEForm(SEindex).myCShCode = MyLedgerId
                    newAcSEForm(SEindex).myCShgroup = MyLedgerOrdno
                    newAcSEForm(SEindex).txtShortPay.Text = Mid(MyledgerName, 1, 5)
                    If Setting.RemarkInSingleEntry = "Y" Then
                        newAcSEForm(SEindex).panelRemark.Enabled = True
                        newAcSEForm(SEindex).txtRemark1.Enabled = True
                        newAcSEForm(SEindex).txtRemark2.Enabled = True
                        newAcSEForm(SEindex).txtRemark1.Focus()
                    Else
                        newAcSEForm(SEindex).funListUpdate(newAcSEForm(SEindex).di)
                    End If

                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10


                ElseIf meLoadAs = "transaction" Then
                    ' Any positive meTransOtherAddLess means the list was opened for an other
                    ' add/less slot rather than for the bill party.
                    If meTransOtherAddLess > 0 Then

                        newTranForm(TFindex).Enabled = True
                        ' meTransOtherAddLess picks which of the three other add/less slots
                        ' receives the ledger. Slot 3 is the last one, so it also calls
                        ' Going_ToSave. A value above 3 fills no slot but still closes the list.
                        If meTransOtherAddLess = 1 Then
                            ' The name is trimmed both in the box and in otherledname1, while
                            ' MyOtherLedCode1 gets the id.
                            newTranForm(TFindex).txtOther1Name.Text = Trim(MyledgerName)
                            newTranForm(TFindex).MyOtherLedCode1 = MyLedgerId
                            newTranForm(TFindex).otherledname1 = Trim(MyledgerName)
                            ' After slot 1, focus goes to the second slot's amount box, so entry
                            ' moves on to the next slot.
                            newTranForm(TFindex).txtOther2Amount.Focus()
                        ElseIf meTransOtherAddLess = 2 Then
                            newTranForm(TFindex).txtOther2Name.Text = Trim(MyledgerName)
                            newTranForm(TFindex).MyOtherLedCode2 = MyLedgerId
                            newTranForm(TFindex).otherledname2 = Trim(MyledgerName)
                            newTranForm(TFindex).txtOther3Amount.Focus()
                        ElseIf meTransOtherAddLess = 3 Then
                            newTranForm(TFindex).txtOther3Name.Text = Trim(MyledgerName)
                            newTranForm(TFindex).MyOtherLedCode3 = MyLedgerId
                            newTranForm(TFindex).otherledname3 = Trim(MyledgerName)
                            ' Slot 3 keeps focus on its own amount box, then Going_ToSave runs.
                            newTranForm(TFindex).txtOther3Amount.Focus()
                            newTranForm(TFindex).Going_ToSave()
                        End If
                        ' This close happens for every positive slot number, including ones above
                        ' 3 that fill nothing.
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10
                    End If
                    ' Enter hands the party back only for these transaction modes, and only while
                    ' otheraddless is 0. For any other mode the list stays open and nothing is
                    ' passed back.
                    If (newTranForm(TFindex).MyCheckTransaction = "new" Or newTranForm(TFindex).MyCheckTransaction = "modify" Or newTranForm(TFindex).MyCheckTransaction = "modify_fromNew" Or newTranForm(TFindex).MyCheckTransaction = "Ledger" _
            Or newTranForm(TFindex).MyCheckTransaction = "DayBook" Or newTranForm(TFindex).MyCheckTransaction = "ItemLedger" Or newTranForm(TFindex).MyCheckTransaction = "SalePurchaseRegisterForm") _
            And newTranForm(TFindex).otheraddless = 0 Then

                        ' With automatic party analysis on, the ledger goes to the history screen,
                        ' which is told to return to the transaction form. Get_LedgerDetail is not
                        ' called on this path.
                        If Setting.AutoPartyAnalysis = "Y" Then
                            ' The history form is told to return to, and refocus, the transaction
                            ' form itself rather than this list.
                            PartyHistoryForm.meLoadFrom = newTranForm(TFindex)
                            PartyHistoryForm.meFocusTo = newTranForm(TFindex)
                            PartyHistoryForm.myHeightIs = "Auto"
                            PartyHistoryForm.meLoadAs = "history"
                            ' The party code and balancing method are the only ledger values
                            ' passed on this path.
                            PartyHistoryForm.myPartyCode = MyLedgerId
                            PartyHistoryForm.myPartyBalMethod = myLedgerBalncingMethod
                            ' The history form is shown and focused on cmbGraphStyle before this
                            ' list closes.
                            PartyHistoryForm.Show()
                            PartyHistoryForm.cmbGraphStyle.Focus()

                            newLedgerForm(ledIndex).Close()
                            ledIndex = ledIndex - 1

                            ShadowForm.Close()
                            GoTo 10
                        Else
                            ' Get_LedgerDetail receives only the id and loads the rest itself,
                            ' before the list closes.
                            newTranForm(TFindex).Get_LedgerDetail(MyLedgerId)
                            newLedgerForm(ledIndex).Close()
                            ledIndex = ledIndex - 1

                            ShadowForm.Close()
                            GoTo 10
                        End If
                    End If
                ElseIf meLoadAs = "transactionGene1" Then
                    ' The customer pick sets myCustCode and fills txtGeneral1 to txtGeneral3 with
                    ' name, mobile and city. Focus goes to txtGeneral4.
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).myCustCode = MyLedgerId

                    newTranForm(TFindex).txtGeneral1.Text = MyledgerName
                    ' Mobile and city come from the grid cells without a null guard. On a null
                    ' cell the assignment raises an error and that box is left unchanged.
                    newTranForm(TFindex).txtGeneral2.Text = DGV.Item("mobile", DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtGeneral3.Text = DGV.Item("city", DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtGeneral4.Focus()

                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "transactionGene4" Then
                    ' The second pick sets myDoctCode and fills txtGeneral4 to txtGeneral6 in the
                    ' same way.
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).myDoctCode = MyLedgerId

                    newTranForm(TFindex).txtGeneral4.Text = MyledgerName
                    newTranForm(TFindex).txtGeneral5.Text = DGV.Item("mobile", DGV.CurrentRow.Index).Value
                    newTranForm(TFindex).txtGeneral6.Text = DGV.Item("city", DGV.CurrentRow.Index).Value
                    ' Focus goes to txtGeneral6, the city box just filled.
                    newTranForm(TFindex).txtGeneral6.Focus()

                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10


                ElseIf meLoadAs = "edit" Then
                    ' "N" and "H" both refuse the edit. StopForm then appears over WaitShadow with
                    ' this list disabled behind it.
                    If UserPower.MasterMenu.LedgerEdit = "N" Or UserPower.MasterMenu.LedgerEdit = "H" Then
                        Me.Enabled = False
                        WaitShadow.Close()
                        WaitShadow.Show()
                        StopForm.meLoadFrom = Me
                        StopForm.meFocusTo = DGV
                        WaitShadow.ShadoAlign(StopForm)
                    Else
                        Dim MyCheckLedger As Boolean = CheckOldRecord("SupportAll", "scode", MyLedgerId.ToString, 1)
                        If MyCheckLedger = False Then
                            MyCheckLedger = CheckOldRecord("SupportAll", "tcode", MyLedgerId.ToString, 1)
                        End If

                        ' Student ledgers are edited in the admission form instead. This list is
                        ' left open and disabled behind it, and ledIndex is not decremented.
                        If DGV.Item("type", DGV.CurrentRow.Index).Value & String.Empty = "Student" Then
                            Me.Enabled = False
                            ' stdIndex is pushed and a new admission form fills the slot, so an
                            ' admission form already open at a lower index stays as it is.
                            stdIndex += 1
                            newStudAdmForm(stdIndex) = New newadmissionform
                            newStudAdmForm(stdIndex).meLoadAs = "edit"
                            ' meLoadFrom is this form's Name, and myScholar takes the scode cell.
                            newStudAdmForm(stdIndex).meLoadFrom = Me.Name
                            newStudAdmForm(stdIndex).myStudId = DGV.Item("id", DGV.CurrentRow.Index).Value
                            newStudAdmForm(stdIndex).myScholar = DGV.Item("scode", DGV.CurrentRow.Index).Value
                            newStudAdmForm(stdIndex).Show()
                            ' Fill_Form_ForModify runs after Show, then focus goes to the student
                            ' name box.
                            newStudAdmForm(stdIndex).Fill_Form_ForModify()
                            newStudAdmForm(stdIndex).txtSName.Focus()
                            GoTo 10
                        End If

                        '-------------18-09-2018
                        ShadowForm1.Close()
                        ' The editor gets its own ShadowForm1, separate from the ShadowForm under
                        ' this list, so both shadows stay up while the editor is open.
                        ShadowForm1.Show()
                        addledgerform.meLoadAs = "edit"
                        ' meReal carries myReal, this list's current filter, into the editor.
                        addledgerform.meReal = myReal
                        ShadowForm1.ShadoAlign(addledgerform)
                        addledgerform.Refresh()
                        ' Load_LedgerDetail fills the editor for MyLedgerId after it has been
                        ' aligned and refreshed.
                        addledgerform.Load_LedgerDetail(MyLedgerId)
                        Me.Enabled = False
                        addledgerform.txtLName.Focus()
                        ' Skips the function-key checks and goes straight to e.Handled. The list
                        ' stays open but disabled behind the ledger editor.
                        GoTo 20
                    End If


                ElseIf meLoadAs = "del" Then
                    ' The delete role uses the same "N" or "H" test on LedgerDelete as the edit
                    ' role uses on LedgerEdit.
                    If UserPower.MasterMenu.LedgerDelete = "N" Or UserPower.MasterMenu.LedgerDelete = "H" Then
                        Me.Enabled = False
                        WaitShadow.Close()
                        WaitShadow.Show()
                        StopForm.meLoadFrom = Me
                        StopForm.meFocusTo = DGV
                        WaitShadow.ShadoAlign(StopForm)
                    Else
                        On Error Resume Next
                        ' The checks run in this order. A hit in SupportAll by scode or tcode
                        ' refuses the delete with the Sale/Purchase message. Otherwise a hit in
                        ' dis.codep or vouchers.pcode refuses it as having transactions. The
                        ' delete screen opens only when all four miss.
                        Dim MyCheckLedger As Boolean = CheckOldRecord("SupportAll", "scode", MyLedgerId.ToString, 1)
                        If MyCheckLedger = False Then
                            MyCheckLedger = CheckOldRecord("SupportAll", "tcode", MyLedgerId.ToString, 1)
                        End If
                        If MyCheckLedger = False Then
                            MyCheckLedger = CheckOldRecord("dis", "codep", MyLedgerId.ToString, 1)
                            If MyCheckLedger = False Then
                                MyCheckLedger = CheckOldRecord("vouchers", "pcode", MyLedgerId.ToString, 1)
                            End If
                            ' This test sits inside the SupportAll miss branch, so it sees only
                            ' the dis and vouchers results.
                            If MyCheckLedger = True Then
                                Me.Enabled = False
                                WaitShadow.Close()
                                WaitShadow.Show()
                                ' The StopForm labels are set before it is aligned, so it opens
                                ' showing the transaction message.
                                StopForm.lblMsg1.Text = "You Can't Delete this Ledger"
                                StopForm.lblMsg2.Text = "Some transaction found!"
                                StopForm.meLoadFrom = Me
                                StopForm.meFocusTo = DGV
                                WaitShadow.ShadoAlign(StopForm)
                                ' Leaves the delete branch without opening the editor.
                                GoTo 89
                            End If
                            '-------------18-09-2018

                            ShadowForm1.Close()
                            ShadowForm1.Show()
                            ' The editor opens in "del" mode with the current filter, and the
                            ' ledger loads after alignment.
                            addledgerform.meLoadAs = "del"
                            addledgerform.meReal = myReal
                            addledgerform.Refresh()
                            ShadowForm1.ShadoAlign(addledgerform)
                            addledgerform.Load_LedgerDetail(MyLedgerId)
                            Me.Enabled = False
                            ' The ledger opens for viewing only. The tab control is disabled and
                            ' the delete prompt opens with focus on btnDeleteNo rather than on a
                            ' confirming control.
                            addledgerform.TabContol1.Enabled = False
                            addledgerform.Shadow("delete")
                            addledgerform.btnDeleteNo.Focus()
                        Else
                            ' This path is reached when SupportAll holds the ledger by scode or
                            ' tcode.
                            Me.Enabled = False
                            WaitShadow.Close()
                            WaitShadow.Show()
                            StopForm.lblMsg1.Text = "You Can't Delete Here"
                            StopForm.lblMsg2.Text = "Go through Sale/Purchase"
                            StopForm.meLoadFrom = Me
                            StopForm.meFocusTo = DGV
                            WaitShadow.ShadoAlign(StopForm)
                        End If
89:
                    End If
                End If
            ElseIf k = 27 Then
                ' Escape saves the same position pair as Enter, and also only when rows exist.
                If DGV.Rows.Count > 0 Then
                    lindex = DGV.CurrentRow.Index
                    LedgerIdSearch = DGV.Item("id", DGV.CurrentRow.Index).Value
                End If

                ' Escape from the edit or delete role goes back to the main form: loadframe runs,
                ' and mainform is enabled and activated before this list closes.
                If meLoadAs = "edit" Or meLoadAs = "del" Then
                    loadframe()
                    mainform.Enabled = True
                    mainform.Activate()


                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1

                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "PosMachinesMapping" Then
                    ' Escape hands nothing back to the machine-mapping form. It only re-enables it
                    ' and refocuses BtnMachine.
                    PosMachinesMapping.Enabled = True
                    PosMachinesMapping.NewMachine.BtnMachine.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "transaction" Then
                    ' A positive meTransOtherAddLess sends Escape to the slot reset below instead
                    ' of the bill-party handling.
                    If meTransOtherAddLess > 0 Then

                        newTranForm(TFindex).Enabled = True

                        If meTransOtherAddLess = 1 Then
                            ' Escape resets only the slot being picked. Its amount goes back to
                            ' zero in the current precision ("0.00" when Deci is 2) and its ledger
                            ' code is emptied. Any value other than 1 or 2 resets slot 3.
                            newTranForm(TFindex).txtOther1Amount.Text = Format(0, "0." & New String("0", Setting.Deci))
                            ' The amount box is focused before its ledger code is emptied.
                            newTranForm(TFindex).txtOther1Amount.Focus()
                            newTranForm(TFindex).MyOtherLedCode1 = ""
                        ElseIf meTransOtherAddLess = 2 Then
                            newTranForm(TFindex).txtOther2Amount.Text = Format(0, "0." & New String("0", Setting.Deci))
                            newTranForm(TFindex).txtOther2Amount.Focus()
                            newTranForm(TFindex).MyOtherLedCode2 = ""
                        Else
                            newTranForm(TFindex).txtOther3Amount.Text = Format(0, "0." & New String("0", Setting.Deci))
                            newTranForm(TFindex).txtOther3Amount.Focus()
                            newTranForm(TFindex).MyOtherLedCode3 = ""
                        End If

                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10
                    End If
                    ' Escape tests the same seven modes as Enter but without the otheraddless
                    ' condition.
                    If newTranForm(TFindex).MyCheckTransaction = "new" Or newTranForm(TFindex).MyCheckTransaction = "modify" Or newTranForm(TFindex).MyCheckTransaction = "modify_fromNew" Or newTranForm(TFindex).MyCheckTransaction = "Ledger" _
           Or newTranForm(TFindex).MyCheckTransaction = "DayBook" Or newTranForm(TFindex).MyCheckTransaction = "ItemLedger" Or newTranForm(TFindex).MyCheckTransaction = "SalePurchaseRegisterForm" Then
                        ' When the party of an existing bill is being changed, Escape restores
                        ' oldBillToName. Otherwise the party fields are cleared and focus returns
                        ' to the bill date.
                        If newTranForm(TFindex).ModifyDirectType = "party" Or newTranForm(TFindex).ModifyDirectType = "all" Then

                            ' The old bill-to name is put back and focus returns to that box.
                            newTranForm(TFindex).Enabled = True
                            newTranForm(TFindex).txtBillToName.Text = newTranForm(TFindex).oldBillToName
                            newTranForm(TFindex).txtBillToName.Focus()
                            newLedgerForm(ledIndex).Close()
                            ledIndex = ledIndex - 1

                            ShadowForm.Close()
                            GoTo 10
                        Else
                            ' Clearing the party puts the form back at the bill date. txtBillDate
                            ' is enabled again before it takes focus.
                            newTranForm(TFindex).Enabled = True
                            newTranForm(TFindex).txtBillDate.Enabled = True
                            newTranForm(TFindex).txtBillToName.Text = ""
                            newTranForm(TFindex).lblPartyAddress.Text = ""
                            newTranForm(TFindex).lblPartyOutStanding.Text = ""
                            newTranForm(TFindex).txtBillDate.Focus()
                            newLedgerForm(ledIndex).Close()
                            ledIndex = ledIndex - 1

                            ShadowForm.Close()
                            GoTo 10
                        End If

                    End If
                ElseIf meLoadAs = "GSTdetailsForm" Then

                    ' Escape leaves the GST detail form as it was and refocuses txtEntryNo.
                    newGSTDetailForm(gIndex).Enabled = True
                    newGSTDetailForm(gIndex).txtEntryNo.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10

                ElseIf meLoadAs = "transactionGene1" Then
                    ' Escape for the customer pick only refocuses txtGeneral1. The general boxes
                    ' keep their text.
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).txtGeneral1.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10

                ElseIf meLoadAs = "transactionGene4" Then
                    ' Escape for the second general pick refocuses txtGeneral4 and leaves its
                    ' text.
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).txtGeneral4.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10

                ElseIf meLoadAs = "loanCreate" Then
                    ' The list and its shadow close first, then loadframe runs and the main form
                    ' is enabled.
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    ' Button0 is focused both before and after Activate, because activating a form
                    ' can move focus back to its previous active control.
                    loadframe()
                    mainform.Enabled = True
                    mainform.Buttons.Button0.Focus()
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                    GoTo 10
                ElseIf meLoadAs = "tcsSummary" Then
                    ' Escape from the TCS summary pick also closes TdsTcsForm before returning to
                    ' the main form.
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    TdsTcsForm.Close()
                    loadframe()
                    mainform.Enabled = True
                    mainform.Buttons.Button0.Focus()
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                    GoTo 10
                ElseIf meLoadAs = "loanForeclosure" Then
                    ' The foreclosure caller returns to the main form the same way as loanCreate.
                    ' LoanForeclosureForm itself is not closed here.
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    loadframe()
                    mainform.Enabled = True
                    mainform.Buttons.Button0.Focus()
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                    GoTo 10
                ElseIf meLoadAs = ComplainForm.Name Then
                    ' The complaint form's name, mobile, email and ledger code are all emptied,
                    ' and focus returns to txtCname.
                    ComplainForm.txtCname.Text = String.Empty
                    ComplainForm.txtMobile.Text = String.Empty
                    ComplainForm.txtEmail.Text = String.Empty
                    ComplainForm.myLedgerCode = String.Empty
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow = IndexShadow - 1
                    ComplainForm.Enabled = True
                    ComplainForm.txtCname.Focus()
                    GoTo 10

                ElseIf meLoadAs = "empmaster_edit" Then
                    ' The empmaster_edit role returns to the main form. Here Activate comes before
                    ' the single Button0 focus.
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    loadframe()
                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                    GoTo 10
                ElseIf meLoadAs = "pdcpost_CB" Then
                    ' The list and shadow are closed before the PDC posting form.
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    ' Escape here also closes the PDC posting form that called the list and
                    ' decrements pdcIndexPost.
                    newPDCpostForm(pdcIndexPost).Close()
                    pdcIndexPost = pdcIndexPost - 1
                    loadframe()
                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                    GoTo 10
                ElseIf meLoadAs = "acsingleentry_CB" Then
                    ' Escape returns to the transaction form when the single entry was opened from
                    ' it, and to the main form otherwise. In both cases the single-entry form is
                    ' closed and SEindex is decremented.
                    If meLoadFrom = transactionform.Name Then
                        ' Both paths close the list, its shadow and the single-entry form in the
                        ' same order, and they differ only in where control returns.
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        newAcSEForm(SEindex).Close()
                        SEindex = SEindex - 1
                        newTranForm(TFindex).Enabled = True
                        newTranForm(TFindex).DGV.Focus()
                    Else
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        newAcSEForm(SEindex).Close()
                        SEindex = SEindex - 1
                        loadframe()
                        mainform.Enabled = True
                        mainform.Activate()
                        mainform.Buttons.Button0.Focus()
                    End If

                    GoTo 10
                ElseIf meLoadAs = "acsingleentry_L" Then
                    ' The single-entry form is enabled here, and txtCD is made visible before it
                    ' is focused.
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    newAcSEForm(SEindex).Enabled = True
                    ' Escape from the party pick puts the entry back at the Dr/Cr step, with only
                    ' txtCD visible.
                    newAcSEForm(SEindex).txtCD.Visible = True
                    newAcSEForm(SEindex).txtDebit.Visible = False
                    newAcSEForm(SEindex).txtCredit.Visible = False
                    newAcSEForm(SEindex).txtDebitShort.Visible = False
                    newAcSEForm(SEindex).txtCreditShort.Visible = False
                    newAcSEForm(SEindex).txtParty.Visible = False
                    newAcSEForm(SEindex).txtCD.Focus()

                    GoTo 10

                ElseIf meLoadAs = "WavesMailerForm" Then
                    ' The mailer form is enabled after the list closes.
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    WavesMailerForm.Enabled = True

                    ' Escape clears only txtTo; CC and BCC keep their text.
                    WavesMailerForm.txtTo.Text = ""

                    WavesMailerForm.txtTo.Focus()
                    GoTo 10
                ElseIf meLoadAs = addledgerform.Name Then
                    ' Only the two meLoadFrom values clear anything. Any other value re-enables
                    ' the editor and pops the list and its stacked shadow.
                    addledgerform.Enabled = True
                    ' Escape from the TCS pick also sets TxtOthersTCS to "NO" and returns focus
                    ' there.
                    If meLoadFrom = "SetTcsLedger" Then
                        addledgerform.MyPartyOthers_Tcs_LedgerId = String.Empty
                        addledgerform.TxtOtherLedgerName.Text = String.Empty
                        addledgerform.TxtOthersTCS.Text = "NO"
                        addledgerform.TxtOthersTCS.Focus()
                    ElseIf meLoadFrom = "SetGroupOfAccounts" Then
                        addledgerform.myGroupOfAccount = ""
                        addledgerform.txtGroupOfAccount.Text = ""
                        addledgerform.txtGroupOfAccount.Focus()
                    End If
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow = IndexShadow - 1
                    GoTo 10

                ElseIf meLoadAs = CrmCustomerNewForm.Name Then
                    ' The CRM form's ledger code and box are emptied, and focus returns to
                    ' txtLedger.
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    newShadowForm(IndexShadow).Close()
                    IndexShadow = IndexShadow - 1
                    CrmCustomerNewForm.Enabled = True
                    CrmCustomerNewForm.myLedgerCode = ""
                    CrmCustomerNewForm.txtLedger.Text = ""
                    CrmCustomerNewForm.txtLedger.Focus()
                    GoTo 10

                ElseIf meLoadAs = "DiagnosisSubLabMasterForm" Then
                    ' The lab account id and name are emptied, and focus returns to txtAcName.
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    DiagnosisSubLabMasterForm.Enabled = True
                    DiagnosisSubLabMasterForm.myAcId = ""
                    DiagnosisSubLabMasterForm.txtAcName.Text = ""
                    DiagnosisSubLabMasterForm.txtAcName.Focus()
                    GoTo 10

                ElseIf meLoadAs = "FacultyPayrolForm" Then
                    'FacultyPayrolForm
                    newLedgerForm(ledIndex).Close()
                    ' The salary form keeps its ledger fields, and focus returns to its name box.
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    newFacultySalaryEntryForm(fsIndex).Enabled = True
                    newFacultySalaryEntryForm(fsIndex).txtLName.Focus()
                    GoTo 10

                ElseIf meLoadAs = "ClassAddForm" Then
                    ' The class form keeps its fields, and focus returns to txtLName.
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    newClassAddFrom(AclsIdx).Enabled = True
                    newClassAddFrom(AclsIdx).txtLName.Focus()
                    GoTo 10

                ElseIf meLoadAs = "acsingleentry_R" Then
                    ' Escape returns to the receipt short-name box without clearing it.
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    newAcSEForm(SEindex).Enabled = True
                    newAcSEForm(SEindex).txtShortRec.Focus()
                    GoTo 10

                ElseIf meLoadAs = "acsingleentry_P" Then
                    ' Escape returns to the payment short-name box without clearing it.
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    newAcSEForm(SEindex).Enabled = True
                    newAcSEForm(SEindex).txtShortPay.Focus()
                    GoTo 10

                ElseIf meLoadAs = "voucherentry" Then
                    ' As on a refused cash pick, only txtCD stays visible, and the voucher line
                    ' restarts from the Dr/Cr choice.
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    newVchForm(VFindex).Enabled = True
                    newVchForm(VFindex).txtCD.Visible = True
                    newVchForm(VFindex).txtDebit.Visible = False
                    newVchForm(VFindex).txtCredit.Visible = False
                    newVchForm(VFindex).txtParty.Visible = False
                    newVchForm(VFindex).txtCD.Focus()
                    GoTo 10

                ElseIf meLoadAs = "PartyPriceList" Then
                    ' Escape closes the price-list form itself, not just this list, and returns to
                    ' the main form.
                    partyPriceListForm.Close()
                    ' The main form is enabled and Button0 focused before this list closes, and
                    ' loadframe runs last.
                    mainform.Enabled = True
                    mainform.Buttons.Button0.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    loadframe()
                    GoTo 10
                ElseIf meLoadAs = "PartyPriceListCopy" Then
                    ' Escape from a copy pick leaves the price list open at its grid with no rates
                    ' copied.
                    partyPriceListForm.Enabled = True
                    partyPriceListForm.DGV.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "rentForm" Then
                    ' The rent form keeps its party fields, and focus goes to txtStatus.
                    rentForm.Enabled = True
                    rentForm.txtStatus.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10

                ElseIf meLoadAs = "StitchingForm" Then
                    ' The stitching form keeps its party fields, and focus goes to txtStatus.
                    StitchingForm.Enabled = True
                    StitchingForm.txtStatus.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10

                ElseIf meLoadAs = "StitchingFormTailor" Then
                    ' The tailor box keeps its text, and focus returns to txtTailor.
                    StitchingForm.Enabled = True
                    StitchingForm.txtTailor.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "DailySupplierReportForm" Then
                    ' The report forms are re-enabled with focus on their from-date box, and their
                    ' party fields are not cleared.
                    DailySupplierReportForm.Enabled = True
                    DailySupplierReportForm.txtDateFrom.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "DailyPartyReportForm" Then
                    DailyPartyReportForm.Enabled = True
                    DailyPartyReportForm.txtDateFrom.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "DailyGroupReportForm" Then
                    DailyGroupReportForm.Enabled = True
                    DailyGroupReportForm.txtDateFrom.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10

                ElseIf meLoadAs = "OpticalDetailForm" Then
                    ' The optical form's party code, name and city are emptied. txtStatus is
                    ' focused before the name box is cleared.
                    OpticalDetailForm.Enabled = True
                    OpticalDetailForm.myPartyCode = ""
                    OpticalDetailForm.myPartyName = ""
                    OpticalDetailForm.myPartyCity = ""
                    OpticalDetailForm.txtStatus.Focus()
                    OpticalDetailForm.txtPartyName.Text = ""
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "OpticalDetailFormAdvance" Then
                    ' The advance fields go back to fixed text: "Advance In" and "0.00". The
                    ' amount is not formatted with Setting.Deci.
                    OpticalDetailForm.Enabled = True
                    OpticalDetailForm.JobAdvanceCode = ""
                    OpticalDetailForm.TxtAdvanceName.Text = "Advance In"
                    OpticalDetailForm.txtAdvance.Text = "0.00"
                    OpticalDetailForm.txtAdvance.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "MapPartyForm" Then
                    ' The map grid itself is also enabled before it takes focus.
                    MapPartyForm.Enabled = True
                    MapPartyForm.DGV.Enabled = True
                    MapPartyForm.DGV.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "StitchingTailorDressMappingForm" Then
                    ' Escape closes the tailor mapping form itself, not just this list.
                    StitchingTailorDressMappingForm.Close()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "WavesMergeForm_from" Then
                    ' Escape clears only the side being picked: txtFrom and meMergeFrom here,
                    ' txtTo and meMergeTo for the to role.
                    WavesMergeForm.Enabled = True
                    WavesMergeForm.txtFrom.Text = ""
                    WavesMergeForm.meMergeFrom = ""
                    WavesMergeForm.txtFrom.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "WavesMergeForm_to" Then
                    WavesMergeForm.Enabled = True
                    WavesMergeForm.txtTo.Text = ""
                    WavesMergeForm.meMergeTo = ""
                    WavesMergeForm.txtTo.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "PendingChallanBillForm" Then
                    ' The challan form is re-enabled and its challan grid refocused. Nothing is
                    ' passed to Shift_KOT.
                    newPendingChallanBillForm(pcbIndex).Enabled = True
                    newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()
                    newLedgerForm(ledIndex).Close()
                    ledIndex = ledIndex - 1
                    ShadowForm.Close()
                    GoTo 10
                ElseIf meLoadAs = "multiselect" Then
                    ' In the multiselect role, Escape resets the caller's party filter to all. The
                    ' meLoadFrom value "modifyTransactionform" restores Entrybookform, while
                    ' "Entrybookform" restores modTranForm(mTFind).
                    If meLoadFrom = "modifyTransactionform" Then
                        Entrybookform.Enabled = True
                        ' The reset text is "All" for some callers and "ALL" for others, and each
                        ' caller gets the exact case shown.
                        Entrybookform.txtFiltParty.Text = "All"
                        Entrybookform.txtFiltCity.Focus()
                        ' PartyList is emptied after focus moves, so no party codes remain
                        ' selected.
                        Entrybookform.PartyList = String.Empty

                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10
                    ElseIf meLoadFrom = "Entrybookform" Then
                        modTranForm(mTFind).Enabled = True
                        modTranForm(mTFind).txtPartyReport.Text = "All"
                        modTranForm(mTFind).txtCityReport.Focus()
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10
                    ElseIf meLoadFrom = "modifyTransactionformReport" Then
                        modTranForm(mTFind).Enabled = True
                        modTranForm(mTFind).txtPartyReport.Text = "All"
                        modTranForm(mTFind).txtCityReport.Focus()
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10
                    ElseIf meLoadFrom = "DailyDayMonthBillWiseReportForm" Then
                        DailyDayMonthBillWiseReportForm.Enabled = True
                        DailyDayMonthBillWiseReportForm.txtPartyReport.Text = "All"
                        DailyDayMonthBillWiseReportForm.txtCityReport.Focus()
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10
                    ElseIf meLoadFrom = "StockSalesAnalysisForm" Then
                        StockSalesAnalysisForm.Enabled = True
                        StockSalesAnalysisForm.txtParty.Text = "ALL"
                        StockSalesAnalysisForm.txtCity.Focus()
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10
                    ElseIf meLoadFrom = "DailyDiscountStatementForm" Then
                        DailyDiscountStatementForm.Enabled = True
                        DailyDiscountStatementForm.txtPartyReport.Text = "All"
                        DailyDiscountStatementForm.txtCityReport.Focus()
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10
                    ElseIf meLoadFrom = "DailyPartyReportForm" Then
                        DailyPartyReportForm.Enabled = True
                        DailyPartyReportForm.txtDateFrom.Focus()
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10
                    ElseIf meLoadFrom = "DailySupplierReportForm" Then
                        DailySupplierReportForm.Enabled = True
                        DailySupplierReportForm.txtDateFrom.Focus()
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10
                    ElseIf meLoadFrom = "SalePurchaseRegisterPrintForm" Then
                        SalePurchaseRegisterPrintForm.Enabled = True
                        SalePurchaseRegisterPrintForm.txtPartyReport.Text = "ALL"
                        SalePurchaseRegisterPrintForm.txtCityReport.Focus()
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10
                    ElseIf meLoadFrom = "DailyExciseReportForm" Then
                        DailyExciseReportForm.Enabled = True
                        DailyExciseReportForm.txtParty.Text = "ALL"
                        DailyExciseReportForm.txtCity.Focus()
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10
                    ElseIf meLoadFrom = "OutStandingForm" Then
                        ' The outstanding form is re-enabled and its own Shadow("control") is
                        ' shown before txtDateFrom is focused.
                        newOutStandingForm(OutIndex).Enabled = True
                        newOutStandingForm(OutIndex).Shadow("control")
                        newOutStandingForm(OutIndex).txtDateFrom.Focus()
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10
                    ElseIf meLoadFrom = "DailyListReportForm" Then
                        DailyListReportForm.Enabled = True
                        DailyListReportForm.txtLedger.Text = "ALL"
                        DailyListReportForm.txtAcGroup.Focus()
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10

                    ElseIf meLoadFrom = "NearExpiryStockReportForm" Then
                        NearExpiryStockReportForm.Enabled = True
                        NearExpiryStockReportForm.txtSupplier.Text = "ALL"
                        NearExpiryStockReportForm.btnPreviewReport.Focus()
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10

                    ElseIf meLoadFrom = "SecondarySalesReportForm" Then
                        SecondarySalesReportForm.Enabled = True
                        SecondarySalesReportForm.txtPartyReport.Text = "All"
                        SecondarySalesReportForm.txtCityReport.Focus()
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10
                    ElseIf meLoadFrom = "OutStandingEditForm" Then
                        ' Escape for the outstanding edit caller returns to the main form.
                        mainform.Enabled = True
                        loadframe()
                        mainform.Activate()
                        mainform.Buttons.Button0.Focus()
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10
                    ElseIf meLoadFrom = "FacultySalaryReportForm" Then
                        FacultySalaryReportForm.Enabled = True
                        FacultySalaryReportForm.txtFaculty.Text = "ALL"
                        FacultySalaryReportForm.txtCourse.Focus()
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10

                    ElseIf meLoadFrom = OpticalJobListForm.Name Then
                        OpticalJobListForm.Enabled = True
                        ' The job list's party code list is emptied along with showing "All".
                        OpticalJobListForm.myRepPartyCodeList = ""
                        OpticalJobListForm.txtPartyReport.Text = "All"
                        OpticalJobListForm.txtPartyReport.Focus()
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10

                    ElseIf meLoadFrom = DataImportExportForm.Name Then
                        DataImportExportForm.Enabled = True
                        ' The import/export form's party code list is emptied, and its purchase
                        ' filter box reads "ALL".
                        DataImportExportForm.myPartyCodeList = ""
                        DataImportExportForm.txtTfPurchase.Text = "ALL"
                        DataImportExportForm.txtTfPurchase.Focus()
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10

                    ElseIf meLoadFrom = modifyTransactionform.Name & "PartyTransaction" Then
                        ' For this caller, Escape closes modTranForm(mTFind) and decrements mTFind
                        ' as well as closing this list.
                        loadframe()
                        mainform.Enabled = True
                        mainform.Activate()
                        mainform.Buttons.Button0.Focus()
                        modTranForm(mTFind).Close()
                        mTFind = mTFind - 1
                        newLedgerForm(ledIndex).Close()
                        ledIndex = ledIndex - 1
                        ShadowForm.Close()
                        GoTo 10
                    End If
                End If
            End If
10:
            ' Reached both by falling through and by every GoTo 10 above. After Enter or Escape, k
            ' is 13 or 27, so none of these function-key branches fire and control goes straight
            ' to setting e.Handled. The meLoadAs test keeps these keys from driving addledgerform
            ' again while that single form is the caller waiting for this pick.
            If k = 113 And meLoadAs <> addledgerform.Name Then 'add
                ' F2 is refused when LedgerAdd is "N" or "H", in the same way as edit and delete.
                If UserPower.MasterMenu.LedgerAdd = "N" Or UserPower.MasterMenu.LedgerAdd = "H" Then
                    Me.Enabled = False
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                Else
                    ' This list takes focus before the editor's shadow is shown.
                    Me.Focus()
                    ShadowForm1.Close()
                    ShadowForm1.Show()
                    ' lastkeycode tells addledgerform which key opened it; F3 sets 114.
                    addledgerform.lastkeycode = 113
                    ' meReal hands the current filter to the new-ledger editor.
                    addledgerform.meReal = myReal
                    ' Only the empmaster_edit role passes its role on to the editor.
                    If meLoadAs = "empmaster_edit" Then
                        addledgerform.meLoadAs = meLoadAs
                    End If

                    ' The editor is aligned over ShadowForm1 and its name box is focused.
                    ShadowForm1.ShadoAlign(addledgerform)
                    addledgerform.txtLName.Focus()
                    ' This list is disabled only after the editor is shown and focused.
                    Me.Enabled = False
                End If

            ElseIf k = 114 And meLoadAs <> addledgerform.Name Then 'modify
                If UserPower.MasterMenu.LedgerEdit = "N" Or UserPower.MasterMenu.LedgerEdit = "H" Then
                    Me.Enabled = False
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                Else
                    ' F3 takes MyLedgerId from the current row, so it changes before the
                    ' SupportAll checks run.
                    MyLedgerId = DGV.Item("id", DGV.CurrentRow.Index).Value
                    Dim MyCheckLedger As Boolean = CheckOldRecord("SupportAll", "scode", MyLedgerId.ToString, 1)
                    If MyCheckLedger = False Then
                        MyCheckLedger = CheckOldRecord("SupportAll", "tcode", MyLedgerId.ToString, 1)
                    End If

                    ' Unlike the edit role of Enter, F3 refuses the edit when SupportAll holds the
                    ' ledger by scode or tcode.
                    If MyCheckLedger = False Then
                        ' As in the Enter edit role, a Student row opens the admission form
                        ' instead of the ledger editor.
                        If DGV.Item("type", DGV.CurrentRow.Index).Value & String.Empty = "Student" Then
                            Me.Enabled = False
                            stdIndex += 1
                            newStudAdmForm(stdIndex) = New newadmissionform
                            newStudAdmForm(stdIndex).meLoadAs = "edit"
                            newStudAdmForm(stdIndex).meLoadFrom = Me.Name
                            newStudAdmForm(stdIndex).myStudId = DGV.Item("id", DGV.CurrentRow.Index).Value
                            newStudAdmForm(stdIndex).myScholar = DGV.Item("scode", DGV.CurrentRow.Index).Value
                            newStudAdmForm(stdIndex).Show()
                            newStudAdmForm(stdIndex).Fill_Form_ForModify()
                            newStudAdmForm(stdIndex).txtSName.Focus()
                        Else
                            ShadowForm1.Close()
                            ShadowForm1.Show()
                            ' lastkeycode 114 tells the editor it was opened by F3.
                            addledgerform.lastkeycode = 114
                            addledgerform.meReal = myReal
                            ShadowForm1.ShadoAlign(addledgerform)
                            addledgerform.Refresh()
                            addledgerform.Load_LedgerDetail(MyLedgerId)
                            Me.Enabled = False
                            addledgerform.txtLName.Focus()
                        End If
                    Else
                        ' This path is reached when SupportAll holds the ledger by scode or tcode.
                        Me.Enabled = False
                        WaitShadow.Close()
                        WaitShadow.Show()
                        StopForm.lblMsg1.Text = "You Can't Modify Here"
                        StopForm.lblMsg2.Text = "Go through Sale/Purchase"
                        StopForm.meLoadFrom = Me
                        StopForm.meFocusTo = DGV
                        WaitShadow.ShadoAlign(StopForm)

                    End If
                End If

            ElseIf k = 115 And meLoadAs <> addledgerform.Name Then
                ' Only "N" blocks the statement here, while the add, edit and delete rights also
                ' treat "H" as no right.
                If UserPower.LedgerView = "N" Then
                    ' StopForm appears only for "N". Any other LedgerView value opens the period
                    ' form.
                    Me.Enabled = False
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                Else

                    ' DataGridView looks up columns by name regardless of case, so "ID", "lName"
                    ' and "City" here reach the same columns as "id", "lname" and "city"
                    ' elsewhere.
                    Single_ledgerid = DGV.Item("ID", DGV.CurrentRow.Index).Value
                    ' This list is disabled, and spIndex is pushed so the new period form takes
                    ' its own slot.
                    Me.Enabled = False
                    spIndex = spIndex + 1
                    newSelectPeriodForm(spIndex) = New Selectperiodform
                    ' myWork "ledger" and myLedgerLoadAs "Ledgers" are the mode texts the period
                    ' form receives. It returns to this list's grid through meCallFrom and
                    ' meFocusTo.
                    newSelectPeriodForm(spIndex).myWork = "ledger"
                    newSelectPeriodForm(spIndex).meCallFrom = Me
                    newSelectPeriodForm(spIndex).meFocusTo = DGV
                    ' Single_ledgerid, read from the ID cell above, becomes the period form's
                    ' ledger id.
                    newSelectPeriodForm(spIndex).myLedgerId = Single_ledgerid

                    ' ordno, name and city come straight from the grid cells, not from the shared
                    ' My* variables.
                    newSelectPeriodForm(spIndex).myLedgerOrdno = DGV.Item("ordno", DGV.CurrentRow.Index).Value
                    newSelectPeriodForm(spIndex).myLedgerName = DGV.Item("lName", DGV.CurrentRow.Index).Value
                    newSelectPeriodForm(spIndex).myLedgerCity = DGV.Item("City", DGV.CurrentRow.Index).Value
                    newSelectPeriodForm(spIndex).myLedgerLoadAs = "Ledgers"

                    ' The period form gets its own stacked shadow, pushed on IndexShadow.
                    IndexShadow += 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                    ' The period defaults to the financial year start through the last accounts
                    ' transaction date, both as dd-MM-yyyy text. Check_Dates runs only after both
                    ' boxes are filled.
                    newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                    ' The end date is myLastTransactionDateAccounts, in the same dd-MM-yyyy text
                    ' as the start.
                    newSelectPeriodForm(spIndex).txtDateTo.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
                    ' Check_Dates is called once, after both date boxes hold text.
                    newSelectPeriodForm(spIndex).Check_Dates()
                End If
            ElseIf k = 116 Then  'F5
                ' The form is disabled and the wait message is painted with explicit Refresh calls
                ' before dataTable_Ledgers runs. That call runs on the UI thread, so nothing
                ' repaints until it returns.
                Me.Enabled = False
                ' The wait message text is set before the wait form is shown and aligned.
                pleasewaitform.lblMsg1.Text = "Refreshing Ledgers"
                WaitShadow.Show()
                WaitShadow.ShadoAlign(pleasewaitform)
                WaitShadow.Refresh()
                pleasewaitform.Refresh()
                Me.Refresh()
                ' dataTable_Ledgers runs while this form is disabled and the wait form is showing.
                dataTable_Ledgers()
                Dim mt As String
                ' mt is the trimmed copy of real passed to saveformload.
                mt = Trim(real)
                ' The list is rebuilt with the current filter, trimmed.
                saveformload(mt)
                ' The wait form and shadow close, the list is re-enabled and focus returns to the
                ' grid.
                pleasewaitform.Close()
                WaitShadow.Close()
                Me.Enabled = True
                DGV.Focus()
            ElseIf k = 117 And meLoadAs <> addledgerform.Name Then
                ' F6 pushes OutIndex and opens a new outstanding form for this ledger alone, with
                ' this list disabled behind it.
                Me.Enabled = False
                OutIndex = OutIndex + 1
                newOutStandingForm(OutIndex) = New OutStandingForm
                MyLedgerId = DGV.Item("id", DGV.CurrentRow.Index).Value
                ' myPartyCodeList takes quoted codes, so ledger id 57 is passed as '57'.
                newOutStandingForm(OutIndex).myPartyCodeList = "'" & MyLedgerId & "'"
                ' meLoadAs "single", with this form and grid as the return targets.
                newOutStandingForm(OutIndex).meLoadAs = "single"
                newOutStandingForm(OutIndex).meLoadFrom = Me
                newOutStandingForm(OutIndex).meFocusTo = DGV
                newOutStandingForm(OutIndex).Show()
                ' Fill runs after Show, and then its grid takes focus.
                newOutStandingForm(OutIndex).Fill()
                newOutStandingForm(OutIndex).DGV.Focus()
            ElseIf k = 118 Then
                ' Only "Y" allows the F7 toggle. Any other value shows StopForm.
                If UserPower.F7ShowAllLedger = "Y" Then
                    ' F7 toggles between the current filter and "All", and realold keeps the
                    ' filter being left. With real "X", one press gives real "All" and realold
                    ' "X"; the next press restores "X". F7Pressed flips on every permitted press.
                    If F7Pressed Then
                        F7Pressed = False
                    Else
                        F7Pressed = True
                    End If

                    ' The test is on real only. F7Pressed is flipped above and not consulted here.
                    If real = "All" Then
                        real = realold
                        Dim mt As String
                        mt = Trim(real)
                        saveformload(mt)
                    Else
                        realold = real
                        real = "All"
                        Dim mt As String
                        mt = Trim(real)
                        saveformload(mt)
                    End If
                Else
                    ' A refused F7 disables the list under StopForm, as the other refusals do.
                    Me.Enabled = False
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                End If
            ElseIf k = 119 And meLoadAs <> addledgerform.Name Then
                ' F8 builds the e-way panel with design_EwayPanel, then focuses its grid eDGV.
                design_EwayPanel()
                eDGV.Focus()

            ElseIf k = 120 And meLoadAs <> addledgerform.Name Then

                ' The position pair is saved before the account-group list opens.
                lindex = DGV.CurrentRow.Index + 0
                LedgerIdSearch = DGV.Item("id", DGV.CurrentRow.Index).Value
                Me.Enabled = False
                ShadowForm2.Close()
                ShadowForm2.Show()
                ' The account-group list opens in multiselect mode with this form's Name as
                ' meLoadFrom, over ShadowForm2.
                AcGroupListSimpleForm.meLoadFrom = Me.Name
                AcGroupListSimpleForm.meLoadAs = "multiselect"
                ShadowForm2.ShadoAlign(AcGroupListSimpleForm)
                AcGroupListSimpleForm.DGV.Focus()
            ElseIf k = 121 And meLoadAs <> addledgerform.Name Then
                ' Any BalanceOnly value other than "yes" counts as off, so the first press from an
                ' unset state turns the filter on.
                If MyLedgerFilterClass.BalanceOnly = "yes" Then
                    ' Both branches reload with real as it stands, not trimmed as F5 and F7 do.
                    MyLedgerFilterClass.BalanceOnly = "no"
                    saveformload(real)
                Else
                    MyLedgerFilterClass.BalanceOnly = "yes"
                    saveformload(real)
                End If

            ElseIf k = 122 And meLoadAs <> addledgerform.Name Then
                ' myHeightIs is "No" here, against "Auto" when the history opens from a
                ' transaction pick.
                PartyHistoryForm.meLoadFrom = Me
                ' The history form returns to this list's grid.
                PartyHistoryForm.meFocusTo = DGV
                PartyHistoryForm.myHeightIs = "No"
                PartyHistoryForm.meLoadAs = "history"
                ' myPartyCode comes from the id cell. Unlike the transaction path,
                ' myPartyBalMethod is not set here, so the form keeps whatever value it had.
                PartyHistoryForm.myPartyCode = DGV.Item("id", DGV.CurrentRow.Index).Value
                PartyHistoryForm.Show()
                PartyHistoryForm.cmbGraphStyle.Focus()
                ' This list is disabled only after the history form is shown and focused.
                Me.Enabled = False

            ElseIf e.KeyCode = Keys.Delete Then
                ' MyLedgerId is taken before the rights check, so it changes even when the delete
                ' is refused. In the Duplicate view the ledger goes straight to
                ' Ledgers_Duplicate_Delete and the list reloads, without the transaction checks
                ' the normal path runs.
                MyLedgerId = DGV.Item("id", DGV.CurrentRow.Index).Value
                ' A refused delete shows StopForm over WaitShadow with this list disabled.
                If UserPower.MasterMenu.LedgerDelete = "N" Or UserPower.MasterMenu.LedgerDelete = "H" Then
                    Me.Enabled = False
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                ElseIf myReal = "Duplicate" Then
                    ' The Duplicate view passes the id and the lname cell to
                    ' Ledgers_Duplicate_Delete.
                    Ledgers_Duplicate_Delete(MyLedgerId, DGV.Item("lname", DGV.CurrentRow.Index).Value)
                    ' The list is reloaded with myReal, so the Duplicate view is shown again.
                    saveformload(myReal)
                Else
                    On Error Resume Next
                    ' The SupportAll checks come first. A hit there refuses the delete with the
                    ' Sale/Purchase message below.
                    Dim MyCheckLedger As Boolean = CheckOldRecord("SupportAll", "scode", MyLedgerId.ToString, 1)
                    If MyCheckLedger = False Then
                        MyCheckLedger = CheckOldRecord("SupportAll", "tcode", MyLedgerId.ToString, 1)
                    End If

                    ' These are the same four checks in the same order as the del role of Enter.
                    ' The delete screen opens only when none of them finds a record.
                    If MyCheckLedger = False Then
                        ' dis by codep is checked first, and vouchers by pcode only when dis has
                        ' no match.
                        MyCheckLedger = CheckOldRecord("dis", "codep", MyLedgerId.ToString, 1)
                        If MyCheckLedger = False Then
                            MyCheckLedger = CheckOldRecord("vouchers", "pcode", MyLedgerId.ToString, 1)
                        End If
                        If MyCheckLedger = True Then
                            Me.Enabled = False
                            WaitShadow.Close()
                            WaitShadow.Show()
                            StopForm.lblMsg1.Text = "You Can't Delete this Ledger"
                            StopForm.lblMsg2.Text = "Some transaction found!"
                            StopForm.meLoadFrom = Me
                            StopForm.meFocusTo = DGV
                            WaitShadow.ShadoAlign(StopForm)
                            ' GoTo 90 skips the editor and reaches the end of the function-key
                            ' block, so e.Handled is still set.
                            GoTo 90
                        End If
                        '-------------18-09-2018

                        ShadowForm1.Close()
                        ShadowForm1.Show()
                        ' As in the Enter del role, the editor opens view-only with the delete
                        ' prompt on btnDeleteNo.
                        addledgerform.meLoadAs = "del"
                        addledgerform.meReal = myReal
                        addledgerform.Refresh()
                        ShadowForm1.ShadoAlign(addledgerform)
                        addledgerform.Load_LedgerDetail(MyLedgerId)
                        Me.Enabled = False
                        ' The tab control is disabled so the ledger can only be viewed while the
                        ' delete prompt is up.
                        addledgerform.TabContol1.Enabled = False
                        addledgerform.Shadow("delete")
                        addledgerform.btnDeleteNo.Focus()
                    Else
                        ' This refusal comes from a SupportAll match on scode or tcode.
                        Me.Enabled = False
                        WaitShadow.Close()
                        WaitShadow.Show()
                        StopForm.lblMsg1.Text = "You Can't Delete Here"
                        StopForm.lblMsg2.Text = "Go through Sale/Purchase"
                        StopForm.meLoadFrom = Me
                        StopForm.meFocusTo = DGV
                        WaitShadow.ShadoAlign(StopForm)
                    End If
                End If
90:
            End If

20:         e.Handled = True
        End If
        ' End and Home also run when the grid is empty. Rows(-1) or Rows(0) then fails and is
        ' skipped.
        If k = 35 Then
            ' Moves both the selection and the current cell to the lname column of the last row.
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            ' CurrentCell is set on the last row's lname cell, so the scroll follows the
            ' selection.
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("lname")
        End If

        If k = 36 Then
            ' Home selects the first row and moves the current cell to its lname cell.
            DGV.Rows(0).Selected = True
            DGV.CurrentCell = DGV.Rows(0).Cells("lname")
        End If

        If k = 40 Then
            ' A sound marks Down pressed on the last row, or Up on the first.
            If DGV.CurrentRow.Index = DGV.Rows.Count - 1 Then
                ' Down on the last row plays the last-record sound.
                Play_LastRecordSound()
            End If
        ElseIf k = 38 Then
            ' Up on the first row plays the same sound.
            If DGV.CurrentRow.Index = 0 Then
                Play_LastRecordSound()
            End If
        End If
    End Sub


End Class
