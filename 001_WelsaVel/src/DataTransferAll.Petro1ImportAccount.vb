' Copies cash and journal vouchers from a Jet database at pathFromExt into the vouchers database
' reached through connectionString. It does this by driving a VoucherEntryForm much as a user
' would: it types each voucher's date, number, ledger lines and amounts into the form's fields,
' then calls its save button handler. The cash part runs first and the journal part second, each
' in its own Try, so a failure among cash rows is reported and the journal part still runs. Each
' part takes one slot of the shared newVchForm array by raising VFindex, reuses that single form
' for every voucher, and gives the slot back when it ends or fails. IndexUpdateForm shows each
' part's progress.
Imports System.Data.OleDb

Partial Module DataTransferAll
    ''' <summary>
    ''' Imports cash vouchers (vchType 'CV' in cashBook) and then journal vouchers ('JV' in
    ''' journal1). Any voucher whose number already exists in its book of vouchers is skipped, so
    ''' running the import again does not post it twice.
    ''' </summary>
    Sub PETRO1_Import_Account()
        Dim PartyCode As String = String.Empty
        Dim partyName, partyType, partyExt As String
        partyName = String.Empty
        partyType = String.Empty
        partyExt = String.Empty
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Importing : SALES" & vbCrLf & "File Name : MDB" & vbCrLf & "Data From : " & DataTransferAll.pathFrom & "\" & DataTransferAll.pathFromExt
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

        Dim mysql As String = String.Empty

        Dim cmd1 As OleDbCommand = New OleDbCommand()
        Dim adapter1 As OleDbDataAdapter
        Dim ds As DataSet = New DataSet()

        Dim oleconnection As OleDbConnection = New OleDbConnection()
        ' The source connection is opened here and stays open for both the cash and the journal
        ' queries; it is closed only at the very end, or in the catch just below if the first read
        ' fails.
        oleconnection.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & DataTransferAll.pathFromExt & ";Jet OLEDB:Database Password=YOUR_PASSWORD;"
        oleconnection.Open()
        cmd1 = New OleDbCommand()
        cmd1.Connection = oleconnection
        cmd1.CommandText = "select * from cashBook where vchType='CV' order by id"

        Dim cmdData As DataTable
        cmdData = New DataTable
        Dim adapter As OleDbDataAdapter
        adapter = New OleDbDataAdapter(cmd1)


        Dim SqlConn As OleDbConnection
        SqlConn = New OleDbConnection

        ' SqlConn points at the destination database, where the vouchers table is searched for
        ' voucher numbers that already exist.
        SqlConn.ConnectionString = connectionString
        ' If the cash read or the destination open fails, the source connection is closed and the
        ' exception goes back to the caller, so nothing at all is imported.
        Try
            adapter.Fill(cmdData)
            SqlConn.Open()
        Catch
            oleconnection.Close()
            Throw
        End Try
        ' Records whether VFindex has been raised for this part. The catch lowers VFindex only
        ' when this is True, so an error raised before the slot is taken leaves the shared index
        ' unchanged.
        Dim slotTaken As Boolean = False

        Try
            ' With no cash rows, no form is opened and no message is shown; control goes straight
            ' on to the journal part.
            If cmdData.Rows.Count > 0 Then
                IndexUpdateForm.ProgressBar1.Value = 0
                IndexUpdateForm.ProgressBar1.Maximum = cmdData.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & cmdData.Rows.Count
                IndexUpdateForm.Enabled = False
                ' One form in a fresh array slot serves every cash voucher. Each voucher reloads
                ' it, so the slot is taken once, not once per row.
                VFindex = VFindex + 1
                slotTaken = True
                newVchForm(VFindex) = New VoucherEntryForm
                newVchForm(VFindex).meCallFrom = mainform
                newVchForm(VFindex).meFocusTo = mainform
                newVchForm(VFindex).meNewModify = "new"
                newVchForm(VFindex).meLoadAs = "MainForm"
                newVchForm(VFindex).meVoucherBook = "RECEIPT"
                newVchForm(VFindex).Show()
                For Each dtrow As DataRow In cmdData.Rows
                    IndexUpdateForm.ProgressBar1.Value = IndexUpdateForm.ProgressBar1.Value + 1
                    ' Percent done, rounded by CInt to the nearest whole number, with halves going
                    ' to the even number. For example, 1 row of 8 gives 12.5, shown as 12 %, and 3
                    ' of 8 gives 37.5, shown as 38 %.
                    IndexUpdateForm.lblCentre.Text = CInt(IndexUpdateForm.ProgressBar1.Value * 100 / IndexUpdateForm.ProgressBar1.Maximum) & " %"
                    IndexUpdateForm.Refresh()
                    'Open one form for receipt and bank and then enter same location settings
                    'look either receipt or payment is there
                    ' Each book numbers its vouchers apart, so the check is made in the book the
                    ' voucher goes to: RECEIPT is book R and PAYMENT book P.
                    mysql = "select VCHNO from vouchers where vchno=? and book=?"
                    Dim dsCount As DataSet = New DataSet()
                    ' OleDb parameters are matched by position to the ? marks, not by name. So the
                    ' vchno value must be added before the book value.
                    Dim adapCount As OleDbDataAdapter = New OleDbDataAdapter(mysql, SqlConn)
                    adapCount.SelectCommand.Parameters.AddWithValue("@vchno", Convert.ToString(dtrow("id")))
                    ' Val reads the receipt column as a number, and a non-numeric value counts as
                    ' 0. For example, a receipt of 500 looks in book R, while a receipt of 0 means
                    ' a payment and looks in book P.
                    adapCount.SelectCommand.Parameters.AddWithValue("@book", If(Val(dtrow("receipt")) > 0, "R", "P"))
                    adapCount.Fill(dsCount, "mdis")
                    If dsCount.Tables("mdis").Rows.Count = 0 Then
                        If Val(dtrow("receipt")) > 0 Then
                            newVchForm(VFindex).meVoucherBook = "RECEIPT"
                        Else
                            newVchForm(VFindex).meVoucherBook = "PAYMENT"
                        End If
                        ' The form is reset before each voucher. The grid is reloaded, and myDt
                        ' becomes an empty copy of the structure of
                        ' Outstanding_Adjust_TableStructure, so no lines or adjustments from the
                        ' previous voucher are carried over.
                        newVchForm(VFindex).align()
                        newVchForm(VFindex).DGV_Load()
                        newVchForm(VFindex).DGV_SelectionChanged()
                        newVchForm(VFindex).myDt = New DataTable
                        newVchForm(VFindex).myDt = Outstanding_Adjust_TableStructure.Clone
                        ' Convert.ToDateTime throws on an empty or invalid date. That jumps to the
                        ' catch and ends the cash part, while vouchers already saved stay saved.
                        newVchForm(VFindex).txtDate.Text = Format(Convert.ToDateTime(dtrow("date")), "dd-MM-yyyy")
                        ' The source id becomes the voucher number, which is the same value the
                        ' duplicate check above searched for.
                        newVchForm(VFindex).txtVchNo.Text = dtrow("id")
                        newVchForm(VFindex).txtDate.Focus()
                        newVchForm(VFindex).Refresh()
                        MainMdi.Refresh()
                        ' The code reads Lid straight after CreateLedger as the party code for
                        ' this voucher's ledger name. The read has to come before any other call
                        ' that could change Lid.
                        CreateLedger(dtrow("ledgerAc"), "", "", "", "C6", "", "", "", "", "")
                        PartyCode = Lid
                        'now set ,each entry
                        newVchForm(VFindex).myPartyCode = PartyCode
                        newVchForm(VFindex).LoadLedger_Detail()
                        newVchForm(VFindex).di = 1
                        newVchForm(VFindex).rep = False

                        ' The party and the second line always take opposite sides. For a receipt
                        ' of 500, the party is credited 500 and the second line debited 500. For a
                        ' payment of 300 with receipt 0, the party is debited 300 and the second
                        ' line credited 300.
                        If Val(dtrow("receipt")) > 0 Then
                            newVchForm(VFindex).txtCD.Text = "Cr"

                        Else
                            newVchForm(VFindex).txtCD.Text = "Dr"
                        End If

                        'outstanding
                        newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                        newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
                        newVchForm(VFindex).txtParty.Visible = True
                        newVchForm(VFindex).lblBalance.Visible = True

                        If newVchForm(VFindex).myCurDrCr = "Dr" Then
                            ' Math.Abs enters the amount as a positive figure whatever its sign in
                            ' the source, and the side is given by txtCD. For example, a payment
                            ' of -300 is entered as a debit of 300.
                            newVchForm(VFindex).txtDebit.Text = Math.Abs(dtrow("payment"))
                            newVchForm(VFindex).txtDebit.Visible = True
                            newVchForm(VFindex).txtCredit.Visible = False
                            newVchForm(VFindex).txtDebit.Focus()
                        Else
                            newVchForm(VFindex).txtCredit.Text = Math.Abs(dtrow("receipt"))
                            newVchForm(VFindex).txtDebit.Visible = False
                            newVchForm(VFindex).txtCredit.Visible = True
                            newVchForm(VFindex).txtCredit.Focus()
                        End If

                        ' funUpdate is called only after the amount box is filled, so it sees this
                        ' line's amount.
                        newVchForm(VFindex).funUpdate()
                        newVchForm(VFindex).Refresh()

                        'now enter bank
                        newVchForm(VFindex).myPartyCode = "2001"
                        newVchForm(VFindex).LoadLedger_Detail()
                        newVchForm(VFindex).di = 2
                        newVchForm(VFindex).rep = False
                        If Val(dtrow("receipt")) > 0 Then
                            newVchForm(VFindex).txtCD.Text = "Dr"
                        Else
                            newVchForm(VFindex).txtCD.Text = "Cr"
                        End If
                        'outstanding
                        newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                        newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
                        newVchForm(VFindex).txtParty.Visible = True
                        newVchForm(VFindex).lblBalance.Visible = True
                        If newVchForm(VFindex).myCurDrCr = "Dr" Then
                            newVchForm(VFindex).txtDebit.Text = Math.Abs(dtrow("receipt"))
                            newVchForm(VFindex).txtDebit.Visible = True
                            newVchForm(VFindex).txtCredit.Visible = False

                            newVchForm(VFindex).txtDebit.Focus()
                        Else
                            newVchForm(VFindex).txtCredit.Text = Math.Abs(dtrow("payment"))
                            newVchForm(VFindex).txtDebit.Visible = False
                            newVchForm(VFindex).txtCredit.Visible = True
                            newVchForm(VFindex).txtCredit.Focus()
                        End If
                        newVchForm(VFindex).funUpdate()
                        newVchForm(VFindex).Refresh()

                        ' The date is set again after both lines are entered, so the save reads
                        ' this row's date.
                        newVchForm(VFindex).txtDate.Text = Format(Convert.ToDateTime(dtrow("date")), "dd-MM-yyyy")
                        newVchForm(VFindex).txtDate.Focus()
                        ' Convert.ToString turns a null column into an empty string, so a missing
                        ' tranDetail or vehNo gives a blank remark instead of an error.
                        newVchForm(VFindex).txtRemark1.Text = Convert.ToString(dtrow("tranDetail"))
                        newVchForm(VFindex).txtRemark2.Text = Convert.ToString(dtrow("vehNo"))
                        ' The click handler is called directly with the save button as sender,
                        ' which saves this voucher without any user click.
                        newVchForm(VFindex).btnSaveYes_Click(newVchForm(VFindex).btnSaveYes, New System.EventArgs)
                    End If
                Next
                ' The slot is freed and the wait forms closed only on this path. The completion
                ' message shows only when there was at least one cash row.
                newVchForm(VFindex).Close()
                VFindex = VFindex - 1
                slotTaken = False
                pleasewaitform.Close()
                WaitShadow.Close()
                MessageBox.Show("The import is complete!")
            End If

        Catch ex As Exception
            ' The form is closed and VFindex lowered, so the shared array index matches what it
            ' was before this part. The exception is then shown and the method goes on to the
            ' journal part.
            If slotTaken Then
                If newVchForm(VFindex) IsNot Nothing Then newVchForm(VFindex).Close()
                VFindex = VFindex - 1
                slotTaken = False
            End If
            MsgBox(ex.ToString)
            MessageBox.Show("Import Failed, Please Select a Valid file")
        End Try

        cmd1 = New OleDbCommand()
        cmd1.Connection = oleconnection
        ' Sorting by vchno, srno and id keeps each journal voucher's rows together and in their
        ' line order.
        cmd1.CommandText = "select * from journal1 where vchType='JV' order by vchno,srno,id"

        Try
            cmdData = New DataTable
            adapter = New OleDbDataAdapter(cmd1)
            ' Unlike the cash read, a failure here is caught below and shown; it is not thrown
            ' back to the caller.
            adapter.Fill(cmdData)

            If cmdData.Rows.Count > 0 Then
                IndexUpdateForm.ProgressBar1.Value = 0
                IndexUpdateForm.ProgressBar1.Maximum = cmdData.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & cmdData.Rows.Count
                IndexUpdateForm.Enabled = False
                VFindex = VFindex + 1
                slotTaken = True
                newVchForm(VFindex) = New VoucherEntryForm
                newVchForm(VFindex).meCallFrom = mainform
                newVchForm(VFindex).meFocusTo = mainform
                newVchForm(VFindex).meNewModify = "new"
                newVchForm(VFindex).meLoadAs = "MainForm"
                newVchForm(VFindex).meVoucherBook = "RECEIPT"
                newVchForm(VFindex).Show()
                For Each dtrow As DataRow In cmdData.Rows
                    IndexUpdateForm.ProgressBar1.Value = IndexUpdateForm.ProgressBar1.Value + 1
                    IndexUpdateForm.lblCentre.Text = CInt(IndexUpdateForm.ProgressBar1.Value * 100 / IndexUpdateForm.ProgressBar1.Maximum) & " %"
                    IndexUpdateForm.Refresh()
                    ' Only the journal book (J) is searched: a cash voucher of the same number is
                    ' another voucher.
                    mysql = "select VCHNO from vouchers where vchno=? and book='J'"
                    Dim dsCount As DataSet = New DataSet()
                    Dim adapCount As OleDbDataAdapter = New OleDbDataAdapter(mysql, SqlConn)
                    adapCount.SelectCommand.Parameters.AddWithValue("@vchno", Convert.ToString(dtrow("vchno")))
                    adapCount.Fill(dsCount, "mdis")
                    ' Each row of a voucher passes through this loop, but a voucher is built from
                    ' all rows that share its number. Its later rows are skipped only if the saved
                    ' voucher is already found in book J.
                    If dsCount.Tables("mdis").Rows.Count = 0 Then
                        newVchForm(VFindex).meVoucherBook = "JOURNAL"
                        newVchForm(VFindex).align()
                        newVchForm(VFindex).DGV_Load()
                        newVchForm(VFindex).DGV_SelectionChanged()
                        newVchForm(VFindex).myDt = New DataTable
                        newVchForm(VFindex).myDt = Outstanding_Adjust_TableStructure.Clone
                        newVchForm(VFindex).txtDate.Text = Format(Convert.ToDateTime(dtrow("date")), "dd-MM-yyyy")
                        newVchForm(VFindex).txtVchNo.Text = dtrow("vchno")
                        newVchForm(VFindex).txtDate.Focus()
                        newVchForm(VFindex).meNarrType = "MULTI"
                        newVchForm(VFindex).Refresh()
                        MainMdi.Refresh()
                        ' Counts the lines entered for this voucher from 0. A voucher of three
                        ' rows gives 0, 1 and 2 in turn.
                        Dim drPerday As Integer = 0
                        Dim foundRows() As DataRow
                        ' The number is put into the filter without quotes, so it is compared as a
                        ' number. For example, vchno 15 gives the filter vchno=15, which picks out
                        ' every row of voucher 15.
                        foundRows = cmdData.Select("vchno=" & dtrow("vchno"))
                        For Each foundrow In foundRows
                            CreateLedger(foundrow("ledgerAc"), "", "", "", "C6", "", "", "", "", "")
                            PartyCode = Lid
                            'now set ,each entry
                            newVchForm(VFindex).myPartyCode = PartyCode
                            newVchForm(VFindex).LoadLedger_Detail()
                            newVchForm(VFindex).di = drPerday
                            newVchForm(VFindex).rep = False

                            ' Each journal row decides its own side. A row with receipt 1000 is
                            ' credited 1000, and a row with receipt 0 and payment 1000 is debited
                            ' 1000. Balancing depends on the source rows themselves.
                            If Val(foundrow("receipt")) > 0 Then
                                newVchForm(VFindex).txtCD.Text = "Cr"

                            Else
                                newVchForm(VFindex).txtCD.Text = "Dr"
                            End If

                            'outstanding
                            newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                            newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
                            newVchForm(VFindex).txtParty.Visible = True
                            newVchForm(VFindex).lblBalance.Visible = True

                            If newVchForm(VFindex).myCurDrCr = "Dr" Then
                                newVchForm(VFindex).txtDebit.Text = Math.Abs(foundrow("payment"))
                                newVchForm(VFindex).txtDebit.Visible = True
                                newVchForm(VFindex).txtCredit.Visible = False
                                newVchForm(VFindex).txtDebit.Focus()
                            Else
                                newVchForm(VFindex).txtCredit.Text = Math.Abs(foundrow("receipt"))
                                newVchForm(VFindex).txtDebit.Visible = False
                                newVchForm(VFindex).txtCredit.Visible = True
                                newVchForm(VFindex).txtCredit.Focus()
                            End If

                            ' The remarks are set for every line, before funUpdate, so each line
                            ' carries its own row's text. When the voucher is saved, the fields
                            ' hold the last row's text.
                            newVchForm(VFindex).txtRemark1.Text = Convert.ToString(foundrow("tranDetail"))
                            newVchForm(VFindex).txtRemark2.Text = Convert.ToString(foundrow("vehNo"))

                            newVchForm(VFindex).funUpdate()
                            newVchForm(VFindex).Refresh()
                            drPerday = drPerday + 1
                        Next
                        ' The date is reapplied after all lines are entered, so the save takes the
                        ' voucher's date from the first row.
                        newVchForm(VFindex).txtDate.Text = Format(Convert.ToDateTime(dtrow("date")), "dd-MM-yyyy")
                        newVchForm(VFindex).txtDate.Focus()
                        newVchForm(VFindex).btnSaveYes_Click(newVchForm(VFindex).btnSaveYes, New System.EventArgs)
                    End If
                Next
                newVchForm(VFindex).Close()
                VFindex = VFindex - 1
                slotTaken = False
                pleasewaitform.Close()
                WaitShadow.Close()
                MessageBox.Show("The import is complete!")
            End If
        Catch ex As Exception
            ' Same cleanup as in the cash part: the journal form's slot is returned only if it was
            ' taken, and the error is shown.
            If slotTaken Then
                If newVchForm(VFindex) IsNot Nothing Then newVchForm(VFindex).Close()
                VFindex = VFindex - 1
                slotTaken = False
            End If
            MsgBox(ex.ToString)
            MessageBox.Show("Import Failed, Please Select a Valid file")
        End Try

        ' Both connections are closed only here, once both parts have finished or reported their
        ' errors.
        SqlConn.Close()
        oleconnection.Close()


    End Sub

End Module
