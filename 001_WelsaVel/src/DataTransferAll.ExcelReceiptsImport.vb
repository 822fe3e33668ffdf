' Imports receipts from an Excel workbook the user picks by driving a receipt voucher entry form
' in code, posting one voucher per spreadsheet row. The first table the ACE provider lists is read
' into memory with an extra myFld column, and the workbook is then closed. For each row, the party
' and the bank name are looked up by exact name in ledgername, and a ledger is created through
' addledgerform when no match exists. The party is then entered as a credit line and the bank as a
' debit line for the same cheque amount, and the voucher is saved. The database connection stays
' open across all rows for these lookups, and progress is shown on IndexUpdateForm.
Imports System.IO
Imports System.Data.OleDb
Imports WelsaVel.CompanyModule
Imports WelsaVel.GlobalModule
Imports WelsaVel.transactionmodule
Imports WelsaVel.form2module
Imports WelsaVel.form3module
Imports WelsaVel.form4module
Imports WelsaVel.formCtrlBasic


Partial Module DataTransferAll

    ''' <summary>
    ''' The columns read from each row are date, party, cheque amount, bank name, PARTY BANK NAME,
    ''' cheque number and naration; a missing column throws inside the inner Try and ends the
    ''' import.
    ''' </summary>
    Public Sub EXCEL_ReceiptsImport_Accounts()


        ' Both connections are declared outside the Try blocks so that the closes at the end can
        ' reach them; closing an OleDbConnection that never opened does nothing.
        Dim newConnectionExcel As New OleDbConnection
        Dim newConnection As New OleDbConnection
        Dim ofdLogo As New OpenFileDialog
        ofdLogo.Title = "Select Waves Format File to import"
        ofdLogo.InitialDirectory = My.Application.Info.DirectoryPath & "\reports"
        ofdLogo.Filter = "Excel Format File|*.xls;*.xlsx"
        ofdLogo.ShowDialog()
        Dim newPath As String
        newPath = ofdLogo.FileName
        ' Cancelling the dialog leaves FileName empty, so this check skips the whole import.
        If newPath.ToString.Length > 0 Then


            pathFrom = newPath


            Try

                ' This connection serves every ledger lookup in the loop and is closed only after
                ' the If block.
                newConnection.ConnectionString = connectionString
                newConnection.Open()

                Dim ShortCode As String
                Dim newCmd As New OleDbCommand, newValue As String = String.Empty
                Dim newDa As New OleDbDataAdapter
                Dim newDs As New DataTable
                IndexUpdateForm.panelIndex.Visible = True
                IndexUpdateForm.Refresh()
                IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
                IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
                IndexUpdateForm.lblTop.Text = "Importing : ACCOUNTS FROM EXCEL" & vbCrLf & "File Name : " & pathFrom & vbCrLf & "Data From : " & pathFrom
                mainform.Refresh()

                IndexUpdateForm.lblCentre.Text = "0 %"
                IndexUpdateForm.ProgressBar1.Value = 0
                IndexUpdateForm.Refresh()

                ' ACE 12.0 reads both workbook types the dialog offers, .xls and .xlsx.
                Dim strConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + pathFrom + ";Extended Properties=Excel 12.0;"
                newConnectionExcel = New System.Data.OleDb.OleDbConnection(strConnectionString)

                newConnectionExcel.Open()

                ' The schema table lists the workbook's sheets and named ranges. Only row 0 is
                ' used, and a workbook with no tables throws here, which the outer Catch reports.
                Dim newTable As System.Data.DataTable = newConnectionExcel.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, Nothing)
                Dim da As OleDbDataAdapter
                Dim dt As New DataTable

                strConnectionString = "SELECT 'NO' as myFld,* FROM [" & newTable.Rows(0)("TABLE_NAME") & "] "
                da = New System.Data.OleDb.OleDbDataAdapter(strConnectionString, newConnectionExcel)
                dt = New DataTable
                Try
                    da.Fill(dt)
                    ' The workbook is closed right after the fill, and the rows are processed from
                    ' memory.
                    newConnectionExcel.Close()


                    ' The row count sets the bar's range, so the percentage reaches 100 at the
                    ' last row; for example, 10 of 40 rows shows 25 %.
                    IndexUpdateForm.ProgressBar1.Maximum = dt.Rows.Count
                    IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt.Rows.Count

                    Dim RecUpdate As Integer = 0
                    Dim MyParty As String = String.Empty
                    ' A single receipt voucher form is reused for every row. The matching close
                    ' and decrement come after the loop, and run even when an exception occurs.
                    VFindex = VFindex + 1
                    newVchForm(VFindex) = New VoucherEntryForm
                    newVchForm(VFindex).meCallFrom = mainform
                    newVchForm(VFindex).meFocusTo = mainform
                    newVchForm(VFindex).meNewModify = "new"
                    newVchForm(VFindex).meLoadAs = "MainForm"
                    newVchForm(VFindex).meVoucherBook = "RECEIPT"
                    newVchForm(VFindex).Show()
                    Try

                    ' DataTable.Select returns an array snapshot, so setting myFld inside the loop
                    ' does not disturb the iteration.
                    For Each row As DataRow In dt.Select("myfld='NO'")
                        If row("myFld") = "NO" Then

                            Dim ledId As String = String.Empty

                            ' The form's layout and grid are reset before each voucher. myDt gets
                            ' a fresh empty copy of the Outstanding_Adjust_TableStructure columns,
                            ' so lines from the previous row don't carry over.
                            newVchForm(VFindex).meVoucherBook = "RECEIPT"
                            newVchForm(VFindex).align()
                            newVchForm(VFindex).DGV_Load()
                            newVchForm(VFindex).DGV_SelectionChanged()
                            newVchForm(VFindex).myDt = New DataTable
                            newVchForm(VFindex).myDt = Outstanding_Adjust_TableStructure.Clone
                            newVchForm(VFindex).meAutoResave = "yes"
                            ' Convert.ToDateTime throws on a blank or unparseable date cell. The
                            ' inner Catch then stops the import, and vouchers already saved for
                            ' earlier rows remain.
                            newVchForm(VFindex).txtDate.Text = Format(Convert.ToDateTime(row("date")), "dd-MM-yyyy")
                            newVchForm(VFindex).txtDate.Focus()
                            newVchForm(VFindex).Refresh()
                            MainMdi.Refresh()

                            ' i is the voucher line index: 0 for the party line and 1 for the bank
                            ' line.
                            Dim i As Integer = 0

                            newCmd = New OleDbCommand
                            newCmd.Connection = newConnection
                            newCmd.CommandText = "select id from ledgername WHERE lname=?  "
                            ' OLE DB binds parameters by position, so the name "@a" is not matched
                            ' against anything. Appending String.Empty turns a DBNull cell into an
                            ' empty string before Trim.
                            newCmd.Parameters.AddWithValue("@a", Trim(row("party") & String.Empty))
                            newDa = New OleDbDataAdapter(newCmd)
                            Dim objds As New DataSet
                            newDa.Fill(objds, "ledger")
                            ' When no ledger has this exact name, one is created under SUNDRY
                            ' DEBTORS through the add-ledger form, and its id is taken from
                            ' MyLedgerId.
                            If objds.Tables("ledger").Rows.Count = 0 Then

                                ShadowForm1.Close()
                                ShadowForm1.Show()
                                addledgerform.meLoadAs = "add"
                                ShadowForm1.ShadoAlign(addledgerform)
                                addledgerform.txtLName.Focus()
                                addledgerform.txtLName.Text = Trim(row("party") & String.Empty)
                                addledgerform.MyOrdno = "C6"
                                addledgerform.txtAcGroup.Text = "SUNDRY DEBTORS"
                                addledgerform.Refresh()
                                addledgerform.ledadd()
                                ShortCode = addledgerform.MyLedgerId
                                ' LoadLedger_Detail reads the new ledger from dtLedger.
                                DataTable_Ledgers()
                                addledgerform.NameKey = 27
                                addledgerform.Close()
                                ShadowForm1.Close()
                                newVchForm(VFindex).Refresh()

                            Else
                                ' If several ledgers share the name, the id of the first returned
                                ' row is used.
                                ShortCode = objds.Tables("ledger").Rows(0)("id")
                            End If

                            newVchForm(VFindex).myPartyCode = ShortCode
                            newVchForm(VFindex).LoadLedger_Detail()
                            newVchForm(VFindex).di = i
                            newVchForm(VFindex).rep = False
                            newVchForm(VFindex).txtCD.Text = "Cr"
                            newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                            newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
                            newVchForm(VFindex).txtParty.Visible = True
                            newVchForm(VFindex).lblBalance.Visible = True
                            ' Val reads only the leading numeric part, so non-numeric text gives
                            ' 0; Math.Abs turns a negative amount such as -1500 into 1500.
                            newVchForm(VFindex).txtCredit.Text = Math.Abs(Val(row("cheque amount")))
                            newVchForm(VFindex).txtDebit.Visible = False
                            newVchForm(VFindex).txtCredit.Visible = True
                            newVchForm(VFindex).txtCredit.Focus()
                            newVchForm(VFindex).Refresh()
                            ' funUpdate commits the current line into the voucher before the next
                            ' line index is filled.
                            newVchForm(VFindex).funUpdate()
                            newVchForm(VFindex).Refresh()

                            i = i + 1


                            newCmd = New OleDbCommand
                            newCmd.Connection = newConnection
                            newCmd.CommandText = "select id from ledgername WHERE lname=?  "
                            newCmd.Parameters.AddWithValue("@a", Trim(row("bank name") & String.Empty))
                            newDa = New OleDbDataAdapter(newCmd)
                            objds = New DataSet
                            newDa.Fill(objds, "ledger")
                            ' A missing bank ledger is created the same way, but under BANK
                            ' ACCOUNTS with ordinal C1.
                            If objds.Tables("ledger").Rows.Count = 0 Then

                                ShadowForm1.Close()
                                ShadowForm1.Show()
                                addledgerform.meLoadAs = "add"
                                ShadowForm1.ShadoAlign(addledgerform)
                                addledgerform.txtLName.Focus()
                                addledgerform.txtLName.Text = Trim(row("bank name") & String.Empty)
                                addledgerform.MyOrdno = "C1"
                                addledgerform.txtAcGroup.Text = "BANK ACCOUNTS"
                                addledgerform.Refresh()
                                addledgerform.ledadd()
                                ShortCode = addledgerform.MyLedgerId
                                ' LoadLedger_Detail reads the new ledger from dtLedger.
                                DataTable_Ledgers()
                                addledgerform.NameKey = 27
                                addledgerform.Close()
                                ShadowForm1.Close()
                                newVchForm(VFindex).Refresh()

                            Else
                                ShortCode = objds.Tables("ledger").Rows(0)("id")
                            End If

                            newVchForm(VFindex).myPartyCode = ShortCode
                            newVchForm(VFindex).LoadLedger_Detail()
                            newVchForm(VFindex).di = i
                            newVchForm(VFindex).rep = False
                            ' The bank line is debited with the same amount, so the voucher
                            ' balances; for example, 1500 Cr to the party and 1500 Dr to the bank.
                            newVchForm(VFindex).txtCD.Text = "Dr"
                            newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                            newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
                            newVchForm(VFindex).txtParty.Visible = True
                            newVchForm(VFindex).lblBalance.Visible = True
                            newVchForm(VFindex).txtDebit.Text = Math.Abs(Val(row("cheque amount")))
                            newVchForm(VFindex).txtDebit.Visible = True
                            newVchForm(VFindex).txtCredit.Visible = False
                            newVchForm(VFindex).txtDebit.Focus()
                            newVchForm(VFindex).Refresh()
                            ' An empty cell in this column or in cheque number becomes an empty
                            ' string.
                            newVchForm(VFindex).txtBankName.Text = row("PARTY BANK NAME") & String.Empty
                            newVchForm(VFindex).txtCheque.Text = row("cheque number") & String.Empty
                            newVchForm(VFindex).funUpdate()
                            newVchForm(VFindex).Refresh()

                            ' The row is marked processed before the save call, so it stays 'YES'
                            ' even if the save throws.
                            row("myFld") = "YES"
                            newVchForm(VFindex).txtRemark1.Text = row("naration") & String.Empty
                            newVchForm(VFindex).txtRemark2.Text = ""

                            ' The save button's click handler is called directly, with the button
                            ' itself as sender, so the voucher is posted exactly as a click would
                            ' post it.
                            newVchForm(VFindex).btnSaveYes_Click(newVchForm(VFindex).btnSaveYes, New System.EventArgs) ' post voucher


                        End If

                        ' Every selected row advances the counter, which keeps the bar in step
                        ' with Maximum.
                        RecUpdate = RecUpdate + 1
                        IndexUpdateForm.ProgressBar1.Value = RecUpdate
                        IndexUpdateForm.lblCentre.Text = Math.Round((RecUpdate / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                        IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & RecUpdate
                        IndexUpdateForm.Refresh()

                    Next

                    Finally
                    newVchForm(VFindex).Close()
                    VFindex = VFindex - 1
                    End Try

                    ' This message appears only when every row has been processed without an
                    ' exception.
                    MessageBox.Show("The import is complete!")
                Catch ex As Exception
                    ' This Catch covers the sheet fill and all row processing; any failure ends
                    ' the remaining rows.
                    MsgBox(ex.ToString)
                    MessageBox.Show("Import Failed, Please Select a Valid file")
                End Try

            Catch ex As Exception
                ' This outer Catch reports failures in opening either connection, reading the
                ' schema table or building the query.
                MsgBox(ex.ToString)
            End Try
        End If

        ' These closes run whether or not a file was chosen or the import failed.
        newConnection.Close()
        newConnectionExcel.Close()

    End Sub

End Module
