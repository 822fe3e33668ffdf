' Builds a party's list of open bills, and checks a party's bill number and credit limits when the
' party is picked on the transaction form. Get_OutStanding reads pending rows from the database.
' When none are stored for the current voucher, it works out each row's balance against advance
' adjustments. It then merges the rows into the form-level table myOutDt, refreshing rows already
' there or appending new ones. Get_LedgerDetail rejects a bill number already used for the ledger,
' calls Get_LedgerDetailFromDb, then compares the party's dues, bill count and most overdue days
' with its limits before handing focus back to the form.
Imports System.Data.OleDb
Imports WavesControlsLib

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads pending bills for myPartyCode into myOutDt. If pendings already holds rows for this
    ''' party under MyVoucherNo, those rows are used unchanged. Otherwise balances are rebuilt from
    ''' all the party's pendings and advances and filtered by crdr: "Dr" keeps negative balances,
    ''' "Cr" keeps positive ones, and zero balances are dropped.
    ''' </summary>
    Public Sub Get_OutStanding(myPartyCode As String, crdr As String)

        Dim cn1 As New OleDbConnection

        ' The connection is opened before the Try, so the Finally close guards only the queries,
        ' not the open itself.
        cn1.ConnectionString = connectionString
        cn1.Open()
        Try
        Dim adp1 As OleDbDataAdapter
        Dim dt2 As New DataTable

        Dim cmd1 As New OleDbCommand
        cmd1 = New OleDbCommand
        cmd1.Connection = cn1

        ' Looks for pending rows already tied to this party and MyVoucherNo. If any exist they are
        ' used as stored, with no balance recomputation and no filtering by side.
        cmd1.CommandText = "select * from pendings where ord=? and voucher=" & MyVoucherNo
        cmd1.Parameters.AddWithValue("?", If(myPartyCode, ""))
        adp1 = New OleDbDataAdapter(cmd1)
        Dim dt11 As New DataTable
        adp1.Fill(dt11)


        cmd1 = New OleDbCommand
        cmd1.Connection = cn1


        ' These pend rows for voucherno are searched later by adjvoucher to attach an advance
        ' amount to each output row.
        cmd1.CommandText = "Select * from pend where voucher=" & voucherno & "  order by vcn"


        Dim adp1pend As New OleDbDataAdapter(cmd1)
        Dim dt1pend As New DataTable
        adp1pend.Fill(dt1pend)

        Dim voucherCon As String = String.Empty
        Dim FinalSortExp As String = " ddate,vcn "
        ' When stored rows are found, voucherCon stays empty, so the later Select returns every
        ' row in ddate, vcn order.
        If dt11.Rows.Count > 0 Then
            dt2 = New DataTable
            dt2 = dt11
        Else
            cmd1 = New OleDbCommand
            cmd1.Connection = cn1

            cmd1.CommandText = "select * from pendings where ord=? "
            cmd1.Parameters.AddWithValue("?", If(myPartyCode, ""))

            Dim adp1pendings As New OleDbDataAdapter(cmd1)
            dt2 = New DataTable
            adp1pendings.Fill(dt2)


            cmd1 = New OleDbCommand
            cmd1.Connection = cn1

            ' Advance rows ([type]='A') for the party; their final amounts are summed per bill in
            ' the loop below.
            cmd1.CommandText = "select final,adjvoucher,svoucher from pend where ord=? and [type]='A' order by ddate"
            cmd1.Parameters.AddWithValue("?", If(myPartyCode, ""))

            Dim adp As New OleDbDataAdapter(cmd1)
            Dim advanceDt As New DataTable
            adp.Fill(advanceDt)

            ' For a non-negative final the advance always reduces the balance: final - itemope -
            ' |adjAmt|. Final 100, itemope 10 and adjAmt 20 or -20 both give 70. For a negative
            ' final both sub-branches compute final + itemope + adjAmt, so final -100, itemope 10,
            ' adjAmt -20 gives -110.
            For Each dr1 As DataRow In dt2.Rows
                Dim adjAmt As Double = 0

                Dim advaceSel As String = "adjvoucher=" & dr1("voucher")
                ' Under a FINANCE company type the advance must also match the sub-voucher, so
                ' bills sharing a voucher number but differing in svoucher get separate
                ' adjustments.
                If InStr(comptype, "FINANCE") > 0 Then
                    advaceSel = "adjvoucher=" & dr1("voucher") & " and svoucher=" & dr1("svoucher")

                End If

                Dim advRow() As DataRow = advanceDt.Select(advaceSel)
                For Each drA As DataRow In advRow
                    adjAmt = adjAmt + drA("final")
                Next

                If dr1("final") < 0 Then
                    If adjAmt < 0 Then

                        dr1("balance") = Math.Round(dr1("final") + dr1("itemope") + adjAmt, 2)
                    Else

                        dr1("balance") = Math.Round(dr1("final") + dr1("itemope") + adjAmt, 2)
                    End If
                Else
                    If adjAmt < 0 Then

                        dr1("balance") = Math.Round(dr1("final") - dr1("itemope") + adjAmt, 2)
                    Else

                        dr1("balance") = Math.Round(dr1("final") - dr1("itemope") - adjAmt, 2)
                    End If
                End If

            Next
            Try


                ' voucherCon applies the same side filter in the Select further down, while the
                ' loop below also removes those rows from dt2 itself.
                If crdr = "Dr" Then
                    voucherCon = " balance<0 "
                Else
                    voucherCon = " balance>0 "
                End If
                ' Each removal steps i back so the row that slid into position i is examined next.
                ' Any exception raised in this pass is caught and ignored, and processing
                ' continues with dt2 as it stands.
                For i = 0 To dt2.Rows.Count - 1
                    If dt2.Rows(i)("balance") = 0 Then
                        dt2.Rows.RemoveAt(i)
                        i = i - 1
                    ElseIf crdr = "Dr" AndAlso dt2.Rows(i)("balance") > 0 Then
                        dt2.Rows.RemoveAt(i)
                        i = i - 1
                    ElseIf crdr = "Cr" AndAlso dt2.Rows(i)("balance") < 0 Then
                        dt2.Rows.RemoveAt(i)
                        i = i - 1

                    End If

                Next


            Catch ex As Exception

            End Try


        End If

        ' When myOutDt already has rows, entries are matched on voucher, ord and svoucher, so a
        ' repeat call refreshes them instead of adding duplicates.
        If myOutDt.Rows.Count > 0 Then
            For Each dr1 As DataRow In dt2.Select(voucherCon, FinalSortExp)
                Dim Searchrowexpression = "voucher=" & dr1("voucher") & " and ord='" & dr1("ord") & "' and svoucher=" & dr1("svoucher")
                Dim SearchRowsArr = myOutDt.Select(Searchrowexpression)
                Dim myOutStandingExist As Boolean = False
                For Each odr In SearchRowsArr
                    odr("ord") = dr1("ord")
                    odr("ddate") = dr1("ddate")
                    odr("vcn") = dr1("vcn")
                    odr("final") = dr1("final")
                    odr("rough") = dr1("rough")
                    odr("voucher") = dr1("voucher")
                    odr("duedays") = dr1("duedays")
                    odr("duedate") = dr1("duedate")
                    odr("select") = dr1("select")
                    odr("svoucher") = dr1("svoucher")
                    odr("mr") = dr1("mr")
                    odr("asm") = dr1("asm")
                    odr("rsm") = dr1("rsm")
                    odr("dsm") = dr1("dsm")
                    odr("area") = dr1("area")
                    odr("rout") = dr1("rout")


                    ' The existing balance is kept, so amounts already changed in myOutDt survive
                    ' a refresh.
                    odr("balance") = odr("balance")
                    myOutStandingExist = True


                Next
                ' Only unmatched rows are appended; rows in myOutDt with no counterpart in dt2 are
                ' left untouched.
                If myOutStandingExist = False Then
                    Dim rowOut As DataRow
                    myOutDt.Rows.Add()
                    rowOut = myOutDt.Rows(myOutDt.Rows.Count - 1)
                    Dim dr = dr1
                    rowOut("ord") = dr("ord")
                    rowOut("ddate") = dr("ddate")
                    rowOut("vcn") = dr("vcn")
                    rowOut("final") = dr("final")
                    rowOut("rough") = dr("rough")
                    rowOut("voucher") = dr("voucher")
                    rowOut("duedays") = dr("duedays")
                    rowOut("duedate") = dr("duedate")
                    rowOut("select") = dr("select")
                    rowOut("adjvoucher") = 0
                    rowOut("type") = ""
                    rowOut("svoucher") = dr("svoucher")
                    rowOut("remark") = dr("remark")
                    rowOut("mr") = dr("mr")
                    rowOut("asm") = dr("asm")
                    rowOut("rsm") = dr("rsm")
                    rowOut("dsm") = dr("dsm")
                    rowOut("area") = dr("area")
                    rowOut("rout") = dr("rout")

                    rowOut("advance") = 0
                    rowOut("cd") = crdr
                    If Not dt1pend Is Nothing Then
                        ' Every pend row adjusting this voucher overwrites advance and cd, so with
                        ' several matches the last one wins. cd becomes "Dr" for a positive final,
                        ' "Cr" for a negative one, and stays crdr for zero.
                        For Each dr2 In dt1pend.Select("adjvoucher=" & dr1("voucher"))

                            rowOut("advance") = Math.Abs(dr2("final"))


                            If dr2("final") > 0 Then
                                rowOut("cd") = "Dr"
                            ElseIf dr2("final") < 0 Then
                                rowOut("cd") = "Cr"
                            End If
                        Next
                    End If

                    rowOut("pdless") = dr1("pdless")

                    ' The advance is added back to the net balance: balance 500, pdless 20 and
                    ' advance 100 give 580.
                    rowOut("balance") = dr1("balance") - dr1("pdless") + rowOut("advance")

                    rowOut("entVch") = MyVoucherNo
                End If

            Next
        Else
            ' With myOutDt empty, every selected row is appended. Here only pend rows of type 'A'
            ' count as advances, and their remark replaces the bill's remark.
            For Each dr1 As DataRow In dt2.Select(voucherCon, FinalSortExp)
                myOutDt.Rows.Add()
                Dim rowOut As DataRow = myOutDt.Rows(myOutDt.Rows.Count - 1)

                rowOut("ord") = dr1("ord")
                rowOut("ddate") = dr1("ddate")
                rowOut("vcn") = dr1("vcn")
                rowOut("final") = dr1("final")
                rowOut("rough") = dr1("rough")
                rowOut("voucher") = dr1("voucher")
                rowOut("duedays") = dr1("duedays")
                rowOut("duedate") = dr1("duedate")
                rowOut("select") = dr1("select")
                rowOut("adjvoucher") = 0
                rowOut("type") = ""
                rowOut("svoucher") = dr1("svoucher")
                rowOut("remark") = dr1("remark")
                rowOut("mr") = dr1("mr")
                rowOut("asm") = dr1("asm")
                rowOut("rsm") = dr1("rsm")
                rowOut("dsm") = dr1("dsm")
                rowOut("area") = dr1("area")
                rowOut("rout") = dr1("rout")
                rowOut("advance") = 0


                rowOut("balance") = dr1("balance") - dr1("pdless")
                rowOut("pdless") = dr1("pdless")
                rowOut("cd") = crdr



                If Not dt1pend Is Nothing Then
                    For Each dr2 In dt1pend.Select("adjvoucher=" & dr1("voucher") & " AND type='A'")

                        rowOut("advance") = Math.Abs(dr2("final"))

                        rowOut("remark") = dr2("remark")

                        ' The balance is recomputed from dr1 for each match, so the last matching
                        ' advance decides it, as it does for advance and cd.
                        rowOut("balance") = dr1("balance") - dr1("pdless") + Math.Abs(dr2("final"))

                        If dr2("final") > 0 Then
                            rowOut("cd") = "Dr"
                        ElseIf dr2("final") < 0 Then
                            rowOut("cd") = "Cr"
                        End If
                    Next
                End If
                rowOut("entVch") = MyVoucherNo
            Next

        End If
        Finally
            ' Closing in Finally releases the connection even if a query or a Select expression
            ' throws.
            cn1.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Validates the party code chosen for the current transaction form and decides where focus
    ''' goes next. mdistype(TFindex) picks the checks: "P" gets a duplicate bill-number check, and
    ''' "S" and "L" get the credit-limit check when limits are set.
    ''' </summary>
    Public Sub Get_LedgerDetail(mycode As String)
        ' The duplicate check runs only for type "P", and only when the party is being set
        ' (ModifyDirectType "party" or "all") or the transaction is new.
        If mdistype(TFindex) = "P" And (ModifyDirectType = "party" Or ModifyDirectType = "all" Or MyCheckTransaction = "new") Then
            Dim LedPartyExist As Boolean = False
            ' MeAsChallan switches the compared column from vcn to challan, so challan numbers are
            ' checked instead of bill numbers.
            Dim mychallan As String = IIf(MeAsChallan = False, "vcn", "challan")
            If mdistype(TFindex) = "P" Then
                LedPartyExist = CheckBillNo_AllType("mdis", mychallan, Me.txtBillNo.Text, "=", "codep", mycode, "=", mdistype(TFindex))

            End If
            ' Each duplicate branch re-enables the form and exits before Get_LedgerDetailFromDb
            ' runs; the branches differ only in how the screen is reset.
            If LedPartyExist = True Then
                If ModifyDirectType = "all" Then
                    MsgBox("No. allready exist for this Ledger ! Duplicate not allow")
                    Me.Enabled = True
                    txtBillToName.Text = Me.oldBillToName
                    txtBillToName.Focus()
                    Exit Sub
                ElseIf ModifyDirectType = "" Then
                    MsgBox("No. allready exist for this Ledger ! Duplicate not allow")
                    Me.Enabled = True
                    panelHeader.Enabled = True
                    txtBillDate.Enabled = True
                    Me.txtBillNo.Focus()
                    Exit Sub

                Else
                    ' The remaining modes restore the previous party name, lock the header and
                    ' name, and send the user back to the modify panel.
                    MsgBox("No. allready exist for this Ledger ! Duplicate not allow")
                    Me.Enabled = True

                    txtBillToName.Text = Me.oldBillToName
                    panelHeader.Enabled = False
                    txtBillToName.Enabled = False
                    panelModify.Enabled = True
                    Me.btnModifyStatusTransaction.Focus()
                    Exit Sub
                End If
            End If
        End If
        Get_LedgerDetailFromDb(mycode)

        ' Limits are tested only when at least one is positive and the type is "S" or "L"; every
        ' other case goes to the final Else.
        If (MyPartyCreditAmount > 0 Or MyPartyCreditBill > 0 Or MyPartyCreditDays > 0) And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "L") Then

            Dim partyBalance As Double = MyPartyBalance
            Dim partyBills As Double = 0
            Dim partyDays As Double = 0

            ' Outstanding bills are read only when a bill or day limit is set. With only an amount
            ' limit, partyBalance stays at MyPartyBalance.
            If MyPartyCreditBill > 0 Or MyPartyCreditDays > 0 Then
                ' Each due row adds its balance when an amount limit exists and counts one bill
                ' when a bill limit exists. It also raises partyDays to the largest number of days
                ' past a duedate; bills not yet due give negative differences and never lift it
                ' above 0.
                myOSdt = Get_OutStandingS(MyPartyCode, "due").Copy
                For Each dr1 As DataRow In myOSdt.Select("", "")
                    If MyPartyCreditAmount > 0 Then
                        partyBalance = partyBalance + dr1("balance")
                    End If
                    If MyPartyCreditBill > 0 Then
                        partyBills = partyBills + 1
                    End If
                    If MyPartyCreditDays > 0 Then
                        If partyDays < DateDiff(DateInterval.Day, dr1("duedate"), Today.Date) Then
                            partyDays = DateDiff(DateInterval.Day, dr1("duedate"), Today.Date)
                        End If
                    End If

                Next

                ' The summed balance is kept only when it exceeds MyPartyBalance, so partyBalance
                ' ends as the larger of the two.
                If partyBalance <= Val(MyPartyBalance) Then
                    partyBalance = Val(MyPartyBalance)
                End If

            End If
            ' A limit of zero can never be crossed, because the counter it would be compared with
            ' stays at 0. Example: a day limit of 30 and a bill due 45 days ago give partyDays 45,
            ' which breaches the limit.
            If (MyPartyCreditAmount > 0 AndAlso MyPartyCreditAmount < partyBalance) Or MyPartyCreditBill < partyBills Or MyPartyCreditDays < partyDays Then
                ' "Only Indicate" and "Follow Strictly" only warn, then continue as if no limit
                ' were crossed. Any other condition value except "Stop Billing" runs neither
                ' branch, so nothing further happens.
                If MyPartyCondition = "Only Indicate" Or MyPartyCondition = "Follow Strictly" Then
                    Dim mstring As String = "Party Crossed His Limits"
                    If MyPartyCreditAmount > 0 AndAlso MyPartyCreditAmount < partyBalance Then
                        mstring = mstring & vbCrLf & "Limit Amount=" & MyPartyCreditAmount & "    Dues=" & partyBalance
                    End If
                    If MyPartyCreditBill < partyBills Then
                        mstring = mstring & vbCrLf & "Limit Bills=" & MyPartyCreditBill & "    Dues=" & partyBills
                    End If
                    If MyPartyCreditDays < partyDays Then
                        mstring = mstring & vbCrLf & "Limit Days=" & MyPartyCreditDays & "    Dues=" & partyDays
                    End If

                    MsgBox(mstring)
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).Focus()
                    ' In party-change mode, focus only moves back to the name box. Otherwise the
                    ' party is loaded into the transaction unless an automatic re-save is under
                    ' way.
                    If ModifyDirectType = "party" Then
                        If MyPartyOrdno = "C2" Then
                            txtStatus.Text = "CASH"
                        End If
                        txtBillToName.Focus()
                    Else
                        If meAutoReSave <> "yes" Then


                            MyParty_LoadInTransaction()

                        End If

                    End If

                    Exit Sub
                ElseIf MyPartyCondition = "Stop Billing" Then
                    Dim mstring As String = "Party Crossed His Limits"
                    If MyPartyCreditAmount > 0 AndAlso MyPartyCreditAmount < partyBalance Then
                        mstring = mstring & vbCrLf & "Limit Amount=" & MyPartyCreditAmount & "    Dues=" & partyBalance
                    End If
                    If MyPartyCreditBill < partyBills Then
                        mstring = mstring & vbCrLf & "Limit Bills=" & MyPartyCreditBill & "    Dues=" & partyBills
                    End If
                    If MyPartyCreditDays < partyDays Then
                        mstring = mstring & vbCrLf & "Limit Days=" & MyPartyCreditDays & "    Dues=" & partyDays
                    End If
                    mstring = mstring & vbCrLf & "Billing Stopped"
                    MsgBox(mstring)
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).Focus()

                    txtBillToName.Text = ""
                    lblPartyAddress.Text = ""
                    lblPartyOutStanding.Text = ""
                    MyPartyCode = ""
                    MyPartyName = ""
                    txtBillDate.Enabled = True
                    txtBillDate.Focus()

                    Exit Sub
                End If

            Else
                ' No limit was crossed, so the form continues exactly as in the warning-only
                ' branch.
                newTranForm(TFindex).Enabled = True
                newTranForm(TFindex).Focus()
                If ModifyDirectType = "party" Then
                    If MyPartyOrdno = "C2" Then
                        txtStatus.Text = "CASH"
                    End If
                    txtBillToName.Focus()
                Else
                    If meAutoReSave <> "yes" Then

                        MyParty_LoadInTransaction()

                    End If

                End If

            End If
        Else
            newTranForm(TFindex).Enabled = True
            newTranForm(TFindex).Focus()
            If ModifyDirectType = "party" Then
                If MyPartyOrdno = "C2" Then
                    txtStatus.Text = "CASH"
                End If
                txtBillToName.Focus()
            Else
                ' Unlike the two branches above, this path also loads the party during an
                ' automatic re-save when meAutoReSave_WithAutoUpload is "yes".
                If meAutoReSave <> "yes" Or meAutoReSave_WithAutoUpload = "yes" Then


                    MyParty_LoadInTransaction()
                End If
            End If

        End If


    End Sub

End Class
