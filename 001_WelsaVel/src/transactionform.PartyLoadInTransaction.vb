' Fills the transaction form with customer, doctor and party details read from the OLE DB
' database, then decides which field the user goes to next. Each loader opens a connection from
' connectionString, runs one select with positional "?" parameters, fills a DataTable and copies
' only the first row into shared form variables (myCustCode, MyPartyCode, myDoctCode,
' myPartyCrmMobileNo) or into the txtGeneral boxes. When no row matches, those values are left as
' they were, except in the party loader's fallback. Any exception ends a loader with no message.
' MyParty_LoadInTransaction then uses the MyParty* values to fill labels, check purchase bill
' numbers and move focus through the optional header panels.
Imports System.Data.OleDb
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports Newtonsoft.Json
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the customer whose numeric cID equals Val(myCustCode): "12A" becomes 12 and an empty
    ''' code becomes 0. It copies email and mobile into the CRM fields.
    ''' </summary>
    Public Sub myCustomer_LoadinTransactio(auto As Boolean)
        Try
            Dim cn As OleDbConnection
            Dim cmd As OleDbCommand
            Dim da As OleDbDataAdapter
            Dim dt As DataTable
            cn = New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            cmd = New OleDbCommand
            cmd.Connection = cn
            If auto Then
                cmd.CommandText = "select * from customer where cID=?"
                cmd.Parameters.AddWithValue("?", Val(myCustCode))
            Else
                cmd.CommandText = "select * from customer where cID=?"
                cmd.Parameters.AddWithValue("?", Val(myCustCode))
            End If
            da = New OleDbDataAdapter(cmd)
            dt = New DataTable
            Try
                ' The Finally closes the connection even when Fill throws; the exception then
                ' reaches the outer Catch.
                da.Fill(dt)
            Finally
                cn.Close()
            End Try
            If dt.Rows.Count > 0 Then
                ' Appending String.Empty turns a DBNull column into "" through VB string
                ' concatenation, so a null email is stored as an empty string.
                myPartyCrmEmail = dt.Rows(0)("email") & String.Empty
                myPartyCrmMobileNo = dt.Rows(0)("mobile") & String.Empty
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' With auto True it loads the dname row whose dID is 1; otherwise it loads the row whose ID
    ''' equals Val(myDoctCode). Either way myDoctCode is then overwritten from the row's id, so an
    ''' auto load also resets the current doctor code.
    ''' </summary>
    Public Sub myDoctor_LoadinTransactio(auto As Boolean)
        Try
            Dim cn As OleDbConnection
            Dim cmd As OleDbCommand
            Dim da As OleDbDataAdapter
            Dim dt As DataTable
            cn = New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            cmd = New OleDbCommand
            cmd.Connection = cn
            If auto Then
                cmd.CommandText = "select * from dname where dID=1"
            Else
                cmd.CommandText = "select * from dname where ID=?"
                cmd.Parameters.AddWithValue("?", Val(myDoctCode))
            End If
            da = New OleDbDataAdapter(cmd)
            dt = New DataTable
            Try
                da.Fill(dt)
            Finally
                cn.Close()
            End Try
            If dt.Rows.Count > 0 Then
                ' DataRow column lookup ignores case here, so "id" reads the ID column when there
                ' is only one such column.
                myDoctCode = Val(dt.Rows(0)("id") & String.Empty)
                txtGeneral4.Text = dt.Rows(0)("dname") & String.Empty
                txtGeneral6.Text = dt.Rows(0)("city") & String.Empty
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Looks up the party by an exact cname match on txtGeneral1 and accepts only rows with a
    ''' non-empty lcode. The lcode becomes MyPartyCode and drives Get_LedgerDetail.
    ''' </summary>
    Public Sub myVehicle_LoadPartyinTransactio(auto As Boolean)
        Try
            Dim cn As OleDbConnection
            Dim cmd As OleDbCommand
            Dim da As OleDbDataAdapter
            Dim dt As DataTable
            cn = New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            cmd = New OleDbCommand
            cmd.Connection = cn
            If auto Then
                ' The lcode filter skips customers without a ledger code, so such a name falls
                ' into the "2001" fallback below.
                cmd.CommandText = "select lcode,Mobile from customer where cname=? and (lcode<>''  and  lcode is not null)"
                cmd.Parameters.AddWithValue("?", txtGeneral1.Text)
            End If
            da = New OleDbDataAdapter(cmd)
            dt = New DataTable
            da.Fill(dt)
            cn.Close()
            If dt.Rows.Count > 0 Then
                MyPartyCode = dt.Rows(0)("lcode") & String.Empty
                myPartyCrmMobileNo = dt.Rows(0)("mobile") & String.Empty
                txtGeneral2.Text = dt.Rows(0)("mobile") & String.Empty   'mobile no
                ' The mobile box is locked only when the setting is "Y" and the loaded mobile has
                ' visible characters; a blank or all-space mobile stays editable.
                If setupmodule.Setting.MobileNoChangeNotAllowd = "Y" And txtGeneral2.Text.Trim.Length > 0 Then
                    txtGeneral2.ReadOnly = True
                End If
                If MyPartyCode.Length > 0 Then
                    Get_LedgerDetail(MyPartyCode)
                End If
            ElseIf txtGeneral1.Text.Trim.Length > 0 Then
                ' "2001" is the same code that MyParty_LoadInTransaction tests to skip the detail
                ' load, the TCS reminder and similar steps.
                MyPartyCode = "2001"
                Get_LedgerDetail(MyPartyCode)
                txtGeneral2.ReadOnly = False
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Matches txtGeneral1 against either cname or code, and it too needs a non-empty lcode. The
    ''' cID becomes myCustCode as a string, which myCustomer_LoadinTransactio later passes through
    ''' Val.
    ''' </summary>
    Public Sub myCustomer_LoadinTransaction_FromGene1(auto As Boolean)
        Try
            Dim cn As OleDbConnection
            Dim cmd As OleDbCommand
            Dim da As OleDbDataAdapter
            Dim dt As DataTable
            cn = New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            cmd = New OleDbCommand
            cmd.Connection = cn
            If auto Then
                cmd.CommandText = "select * from customer where (cname=? or code=?) and (lcode<>''  and  lcode is not null)"
                ' OLE DB binds "?" by position, so the same text is added twice, once for cname
                ' and once for code, in that order.
                cmd.Parameters.AddWithValue("?", txtGeneral1.Text)
                cmd.Parameters.AddWithValue("?", txtGeneral1.Text)
            End If
            da = New OleDbDataAdapter(cmd)
            dt = New DataTable
            da.Fill(dt)
            cn.Close()
            If dt.Rows.Count > 0 Then
                myCustCode = dt.Rows(0)("cid") & String.Empty
                myPartyCrmMobileNo = dt.Rows(0)("mobile") & String.Empty
                txtGeneral2.Text = dt.Rows(0)("mobile") & String.Empty   'mobile no
                txtGeneral3.Text = dt.Rows(0)("city") & String.Empty 'city
                If setupmodule.Setting.MobileNoChangeNotAllowd = "Y" And txtGeneral2.Text.Trim.Length > 0 Then
                    txtGeneral2.ReadOnly = True
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Shows the party already held in the MyParty* variables, rejects a repeated purchase bill
    ''' number, and moves focus to the next header field or into the grid. The order of checks
    ''' decides which optional panel the user sees first.
    ''' </summary>
    Public Sub MyParty_LoadInTransaction()
        ' Only outer spaces are trimmed: state "" with city "A" and address "B" gives "A B", but
        ' an empty city leaves a double space inside.
        lblPartyAddress.Text = Trim(MyPartyState & " " & MyPartyCity & " " & MyPartyAdd)
        ' The credit part appears only when the amount is positive: 0 adds nothing and 2000 adds
        ' "/2000" after the balance type.
        lblPartyOutStanding.Text = Format(Val(MyPartyBalance), currencyFormat) & " " & MyPartyBalType & " " & IIf(MyPartyCreditAmount > 0, "/" & MyPartyCreditAmount, "")
        ' The detail labels are filled only for sales ("S") and when the width setting is not
        ' 1020. An unset width gives Val("") = 0, which counts as "not 1020".
        If Val(setupmodule.Setting.WidthTransactionForm & String.Empty) <> 1020 And mdistype(TFindex) = "S" Then
            lblPartyName.Text = MyPartyName
            lblAdd1.Text = MyPartyAdd
            lblAdd2.Text = MyPartyCity
            lblPhn.Text = myPartyMobileNo
            If InStr(comptype, "RESTAURANT") = 0 And MyPartyCode <> "2001" Then
                MyParty_TransactionDetailLoad()
            End If
        End If
        ' AndAlso stops at the first false test, so the debit is compared only for a non-"2001"
        ' sales party with the TCS setting on. The reminder fires from 5000000 upward.
        If MyPartyCode <> "2001" AndAlso mdistype(TFindex) = "S" AndAlso setupmodule.Setting.Tcs50LACKS = "Y" AndAlso MyPartyDebit >= 5000000 Then
            MsgBox("Please add 0.075% TCS in this Bill")
        End If
        ' For purchases, the check looks in the mdis table for the same bill number, party code
        ' and type. The column passed is "challan" when CheckChallan is true and "vcn" otherwise.
        If mdistype(TFindex) = "P" Then
            Dim billnoExiststhen As Boolean = False
            Dim cha_vcn As String = IIf(CheckChallan(TFindex) = False, "vcn", "challan")
            If mdistype(TFindex) = "P" Then
                billnoExiststhen = CheckBillNo_AllType("mdis", cha_vcn, txtBillNo.Text, "=", "codep", MyPartyCode, "=", mdistype(TFindex))
            End If
            ' A duplicate clears the party and bill fields and puts focus back on the bill number.
            ' Exit Sub then also skips the party note and Update_ModifyBill_datepartybillnosalman.
            If billnoExiststhen = True Then
                MsgBox("All ready exist")
                txtBillToName.Text = ""
                lblPartyAddress.Text = ""
                lblPartyOutStanding.Text = ""
                txtBillNo.Text = ""
                txtBillNo.Focus()
                txtBillDate.Enabled = True
                Exit Sub
            End If
        End If
        ' An order number of "C2" forces the CASH status before routing; the branches below set it
        ' again on their own paths.
        If MyPartyOrdno = "C2" Then
            txtStatus.Text = "CASH"
        End If
        ' Precedence is (sales And AskBillno) Or non-sales, so every non-sales type goes straight
        ' to the bill number. Otherwise AskSalesman is tested, and if it is off the panel chain
        ' below runs.
        If (mdistype(TFindex) = "S" AndAlso setupmodule.Setting.AskBillno = "Y") Or mdistype(TFindex) <> "S" Then
            txtBillNo.Focus()
        ElseIf setupmodule.Setting.AskSalesman = "Y" Then
            If MyPartyOrdno = "C2" Then
                txtStatus.Text = "CASH"
            ElseIf myPartyStatus <> "Default" And (Not MeAsChallan Or mdistype(TFindex) = "L") Then
                txtStatus.Text = UCase(myPartyStatus)
            End If
            txtSalesMan.Focus()
        Else
            ' For a "C2" party the first enabled option wins, in this order: rate ABC, challan
            ' number, store, patient entry, then the grid.
            If MyPartyOrdno = "C2" Then
                txtStatus.Text = "CASH"
                If setupmodule.Setting.AskRateABC = "Y" Then
                    shado("rateABC")
                    txtRateABC.Focus()
                    panelHeader.Enabled = False
                ElseIf setupmodule.Setting.AskChlNo = "Y" Then
                    shado("chlno")
                    txtChlno.Focus()
                    panelHeader.Enabled = False
                ElseIf setupmodule.Setting.Store <> "01" And setupmodule.Setting.StoreAsk = "I" And mdistype(TFindex) <> "V" And mdistype(TFindex) <> "X" Then
                    If mdistype(TFindex) = "L" And MyPartyCode = "165" Then
                        shado("Store")
                        panelStore.Visible = True
                        If txtStoreFrom.Text.Length = 0 Then
                            ' Comparing a String with Nothing using = is also true for "", so an
                            ' empty store code gets the default too: the user's Godwon, or "A"
                            ' when that is "Z".
                            If myStoreFrom = Nothing Then myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
                            txtStoreFrom.Text = GetStoreName(myStoreFrom)
                        End If
                        txtStoreFrom.Focus()
                        Label21.Visible = True
                        txtStoreTo.Visible = True
                        panelHeader.Enabled = False
                    Else
                        shado("Store")
                        panelStore.Visible = True
                        If txtStoreFrom.Text.Length = 0 Then
                            If myStoreFrom = Nothing Then myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
                            txtStoreFrom.Text = GetStoreName(myStoreFrom)
                        End If
                        txtStoreFrom.Focus()
                        Label21.Visible = False
                        txtStoreTo.Visible = False
                        panelHeader.Enabled = False
                    End If
                ElseIf setupmodule.Setting.AskPatient = "Y" And setupmodule.Setting.CustomerInRetail = "N" _
                    And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or setupmodule.Setting.CustomerDetailInReceive = "Y") Then
                    ' CustomerMobileFirst picks whether patient entry starts at the mobile box or
                    ' the name box.
                    If setupmodule.Setting.CustomerMobileFirst = "Y" Then
                        txtGeneral2.Focus()
                    Else
                        txtGeneral1.Focus()
                    End If
                Else
                    ' An existing grid gets its current cell on the last row, with the row index
                    ' taken from newTranForm(TFindex).DGV. If excise is both enabled and asked,
                    ' the grid is disabled and the excise panel takes focus instead.
                    If DGV.Rows.Count > 0 Then
                        DGV.Enabled = True
                        DGV.CurrentCell = DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                        DGV.Focus()
                        If setupmodule.Setting.Excise = "Y" And setupmodule.Setting.ExciseAsk = "Y" Then
                            DGV.Enabled = False
                            shado("ExciseDetail")
                            panelExciseDetail.Visible = True
                            txtExciseOn.Focus()
                        End If
                    Else
                        DGV.Enabled = True
                        ' An empty grid gets one new row first, so the current-cell line below
                        ' always has a last row to point at.
                        DGV.Rows.Add()
                        DGV.CurrentCell = DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                        If setupmodule.Setting.Excise = "Y" And setupmodule.Setting.ExciseAsk = "Y" Then
                            DGV.Focus()
                            DGV.Enabled = False
                            shado("ExciseDetail")
                            panelExciseDetail.Visible = True
                            txtExciseOn.Focus()
                        Else
                            ' Pending challans, jobs or orders are offered only when some Load
                            ' setting is not "N" and no challan numbers are held yet. This stops a
                            ' second prompt after a selection.
                            If (setupmodule.Setting.LoadChallan <> "N" Or setupmodule.Setting.LoadJob <> "N" Or setupmodule.Setting.LoadOrder <> "N") And (myChallanToBill_ChallanNumbers & String.Empty).Length = 0 Then
                                Select_Pending_Transactions(MyPartyCode, mdistype(TFindex), myChallanToBill_ChallanNumbers & String.Empty)
                            End If
                            DGV.Focus()
                        End If
                    End If
                    ' The header is disabled once entry moves past it, so party and bill fields
                    ' cannot change while lines are entered.
                    panelHeader.Enabled = False
                End If
            ElseIf myPartyStatus <> "Default" And (Not MeAsChallan Or mdistype(TFindex) = "L") Then
                txtStatus.Text = UCase(myPartyStatus)
                ' For sales with auto-import on, this form is disabled and the import form is told
                ' to load by status. It receives this form's Name before it is shown.
                If mdistype(TFindex) = "S" And setupmodule.Setting.AutoImportAutomation = "Y" And AutoImportSaleAutomation = "yes" Then
                    Me.Enabled = False
                    IOCLImportInTransactionForm.meLoadAs = "status"
                    IOCLImportInTransactionForm.meLoadFrom = Me.Name
                    IOCLImportInTransactionForm.Show()
                ElseIf setupmodule.Setting.AskPatient = "Y" And setupmodule.Setting.CustomerInRetail = "N" _
                       And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or setupmodule.Setting.CustomerDetailInReceive = "Y") Then
                    If setupmodule.Setting.CustomerMobileFirst = "Y" Then
                        txtGeneral2.Focus()
                    Else
                        txtGeneral1.Focus()
                    End If
                Else

                    If DGV.Rows.Count > 0 Then
                        DGV.Enabled = True
                        DGV.CurrentCell = DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                        DGV.Focus()
                        If setupmodule.Setting.Excise = "Y" And setupmodule.Setting.ExciseAsk = "Y" Then
                            DGV.Enabled = False
                            shado("ExciseDetail")
                            panelExciseDetail.Visible = True
                            txtExciseOn.Focus()
                        End If
                    Else
                        DGV.Enabled = True
                        DGV.Rows.Add()
                        DGV.CurrentCell = DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                        If setupmodule.Setting.Excise = "Y" And setupmodule.Setting.ExciseAsk = "Y" Then
                            DGV.Focus()
                            DGV.Enabled = False
                            shado("ExciseDetail")
                            panelExciseDetail.Visible = True
                            txtExciseOn.Focus()
                        Else
                            If (setupmodule.Setting.LoadChallan <> "N" Or setupmodule.Setting.LoadJob <> "N" Or setupmodule.Setting.LoadOrder <> "N") And (myChallanToBill_ChallanNumbers & String.Empty).Length = 0 Then
                                Select_Pending_Transactions(MyPartyCode, mdistype(TFindex), myChallanToBill_ChallanNumbers & String.Empty)
                            End If
                            DGV.Focus()
                        End If
                    End If
                    panelHeader.Enabled = False
                End If
            ElseIf Not txtStatus.Enabled Then
                If DGV.Rows.Count > 0 Then
                    DGV.Enabled = True
                    DGV.CurrentCell = DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                    DGV.Focus()
                    If setupmodule.Setting.Excise = "Y" And setupmodule.Setting.ExciseAsk = "Y" Then
                        DGV.Enabled = False
                        shado("ExciseDetail")
                        panelExciseDetail.Visible = True
                        txtExciseOn.Focus()
                    End If
                Else
                    DGV.Enabled = True
                    DGV.Rows.Add()
                    DGV.CurrentCell = DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
                    If setupmodule.Setting.Excise = "Y" And setupmodule.Setting.ExciseAsk = "Y" Then
                        DGV.Focus()
                        DGV.Enabled = False
                        shado("ExciseDetail")
                        panelExciseDetail.Visible = True
                        txtExciseOn.Focus()
                    Else
                        If (setupmodule.Setting.LoadChallan <> "N" Or setupmodule.Setting.LoadJob <> "N" Or setupmodule.Setting.LoadOrder <> "N") And (myChallanToBill_ChallanNumbers & String.Empty).Length = 0 Then
                            Select_Pending_Transactions(MyPartyCode, mdistype(TFindex), myChallanToBill_ChallanNumbers & String.Empty)
                        End If
                        DGV.Focus()
                    End If
                End If
                panelHeader.Enabled = False
            Else
                txtStatus.Focus()
            End If
        End If
        ' A saved party note pops up on every path except the duplicate-bill exit. The modify-bill
        ' update then runs last.
        If MyPartyNote IsNot Nothing AndAlso MyPartyNote.Length > 0 Then
            MsgBox(MyPartyNote)
        End If
        Update_ModifyBill_datepartybillnosalman()
    End Sub


End Class
